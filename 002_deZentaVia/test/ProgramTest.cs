using System;
using System.Diagnostics;
using System.IO;
using de.ZentaVia;
using Xunit;

public class ProgramTest
{
#if ROUNDS_10000
    private const int Rounds = 10000;
#else
    private const int Rounds = 1000;
#endif

    [Fact]
    public void MainReplacesLeftoverCategoryTimesEveryRoundAndCountsLions()
    {
        PerformanceCounterCategory.Create("iX", "Rest", PerformanceCounterCategoryType.MultiInstance, "Rest", "");
        TextWriter console = Console.Out;
        StringWriter output = new StringWriter();
        Console.SetOut(output);
        try
        {
            typeof(Beute).Assembly.EntryPoint.Invoke(null, new object[] { new string[0] });
        }
        finally
        {
            Console.SetOut(console);
        }

        string text = output.ToString();
        Assert.Matches(@"^Leistungsindikatorkategorie iX gelöscht!\nLeistungsindikatorkategorie iX angelegt!\n\d+\n\d+\n[\d.,]+\nStart!\n1\t=+\n2\tTimer-Auswertung \(Durchschnittswerte\):\n", text);
        Assert.Matches(@"\n[34]\tLoewe = [\d.,]+ ms \(" + Rounds + @"\)\n", text);
        Assert.Matches(@"\n[34]\tHai = [\d.,]+ ms \(" + Rounds + @"\)\n", text);
        Assert.Matches(@"\n5\t---\n6\tGesamtzeit = \d+\nFertig!\n$", text);
        Assert.Equal(Rounds, new PerformanceCounter("iX", "Loewen", "Speicherfresser1").RawValue);
    }
}
