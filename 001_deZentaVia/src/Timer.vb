''' <summary>
''' Times named intervals and keeps per-name totals in a Hashtable shared by all instances. Start
''' records a name and the current moment, and Stopp on the same instance then adds whole
''' milliseconds to that name's entry. Results prints each name's average and the grand total.
''' </summary>
Public Class Timer
    Public Shared timers As New Hashtable
    Public anzahl As Long
    Public summe As Double
    Public Silent As Boolean = True
    Public counter As Long
    Public startzeit As Date
    Public timername As String
    Public Sub Start(ByVal name As String)
        timername = name
        startzeit = DateTime.Now
    End Sub
    Public Sub Stopp()
        Dim zeitspanne As TimeSpan = DateTime.Now.Subtract(startzeit)
        Dim diff As Double
        ' Int drops the fraction, so 12.7 ms counts as 12.
        diff = Int(zeitspanne.TotalMilliseconds)
        If Not Silent Then out("Timer Stopped: " & timername & ":" & diff & " ms")
        If timers.ContainsKey(timername) Then
            ' Entries are separate Timer objects that only hold summe and anzahl, reached
            ' late-bound through the Hashtable.
            timers(timername).summe = timers(timername).summe + diff
            timers(timername).anzahl = timers(timername).anzahl + 1
        Else
            Dim timer As New Timer() With {.anzahl = 1, .summe = diff}
            timers.Add(timername, timer)
        End If
    End Sub
    Public Sub Results()
        out("========================================")
        out("Timer-Auswertung (Durchschnittswerte):")
        Dim timer As Timer
        Dim key As String
        Dim z As Long, zeit As Double
        For Each key In timers.Keys
            timer = timers(key)
            ' The average is summe divided by anzahl, so 30 ms over 3 stops prints 10.
            out(key & " = " & (timer.summe / timer.anzahl) & " ms (" & timer.anzahl & ")")
            zeit = zeit + timer.summe
            z = z + timer.anzahl
        Next
        out("---")
        out("Gesamtzeit = " & zeit)
    End Sub
    Public Sub out(ByVal s)
        counter += 1
        outnn(counter & vbTab & s)
    End Sub
    Public Sub outnn(ByVal s)
        Console.WriteLine(s)
        ' DoEvents lets a Windows Forms UI handle pending messages between output lines.
        System.Windows.Forms.Application.DoEvents()
    End Sub
End Class
