''' <summary>
''' Tests a Timer that sums run times per name in its shared timers table. Run fakes a run of a
''' given length, and Output captures console text so the printed reports can be checked.
''' </summary>
Public Class TimerTest
    ''' <summary>
    ''' Times one run of the given length plus the few microseconds between Start and Stopp.
    ''' </summary>
    Private Shared Sub Run(ByVal t As Timer, ByVal name As String, ByVal ms As Double)
        t.Start(name)
        ' Back-dating startzeit makes Stopp measure ms plus a few microseconds, so 10.2 counts as
        ' whole 10.
        t.startzeit = t.startzeit.AddMilliseconds(-ms)
        t.Stopp()
    End Sub

    Private Shared Function Output(ByVal action As Action) As String
        Dim console As TextWriter = System.Console.Out
        Dim writer As New StringWriter()
        System.Console.SetOut(writer)
        Try
            action()
        Finally
            ' Restoring in Finally stops the redirect leaking into later tests, even if the action
            ' throws.
            System.Console.SetOut(console)
        End Try
        Return writer.ToString()
    End Function

    <Fact>
    Public Sub StoppSumsWholeMillisecondsAndResultsPrintsAveragesAndTotal()
        ' timers is shared, so earlier tests' totals are cleared first.
        Timer.timers.Clear()
        Dim t As New Timer()
        Run(t, "Loewe", 10.2)
        Run(t, "Loewe", 20.2)
        Run(t, "Loewe", 30.2)
        Run(t, "Hai", 5.2)

        Assert.Equal(60.0, Timer.timers("Loewe").summe)
        Assert.Equal(3L, Timer.timers("Loewe").anzahl)
        Assert.Equal(5.0, Timer.timers("Hai").summe)
        Assert.Equal(1L, Timer.timers("Hai").anzahl)
        ' Either name order is accepted; averages are 60/3 = 20 and 5/1 = 5, and the total is 65.
        Assert.Matches("^1\t=+\n2\tTimer-Auswertung \(Durchschnittswerte\):\n" &
                       "3\t(Loewe = 20 ms \(3\)\n4\tHai = 5 ms \(1\)|Hai = 5 ms \(1\)\n4\tLoewe = 20 ms \(3\))\n" &
                       "5\t---\n6\tGesamtzeit = 65\n$", Output(AddressOf t.Results))
    End Sub

    <Fact>
    Public Sub StoppPrintsOnlyWhenNotSilent()
        Timer.timers.Clear()
        Dim t As New Timer()
        Assert.Equal("", Output(Sub() Run(t, "Loewe", 12.2)))
        t.Silent = False
        Assert.Equal("1" & vbTab & "Timer Stopped: Loewe:12 ms" & vbLf, Output(Sub() Run(t, "Loewe", 12.2)))
    End Sub
End Class
