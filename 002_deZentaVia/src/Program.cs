/*
 * Recreates the iX counter category, prints how long an empty loop of 100 million steps takes,
 * then builds 1000 HungrigerLoewe and 1000 GefraessigerHai objects. Each construction is timed
 * under its own label, and the collected results are printed at the end. No object is kept past
 * its iteration, so every pass leaves about 20,000 Beute instances for the garbage collector.
 */
using System;
using System.Collections;
using System.Diagnostics;

using Timer = de.ZentaVia.Timer;

namespace de.ZentaVia
{
    class Speicherfresser
    {
        [STAThread()]
        private static void Main(string[] args)
        {
            NewCounter();
            Debugger.Log(0, "x", "test");


            DateTime dtStart = DateTime.Now;
            Console.WriteLine(DateTime.Now.Ticks);
            Console.WriteLine(DateTime.Now.Millisecond);
            for (int i = 0; i < 100000000; i++) { }
            Console.WriteLine(DateTime.Now.Subtract(dtStart).TotalMilliseconds);

            Timer t = new Timer();
            ArrayList al = new ArrayList();
            Console.WriteLine("Start!");
            for (int i = 0; i < 1000; i++)
            {
                t.Start("Loewe");
                // The Loewe base constructor runs first, so its counter access is part of this
                // timed span.
                HungrigerLoewe hLoewe = new HungrigerLoewe();
                t.Stopp();
                t.Start("Hai");
                GefraessigerHai gHai = new GefraessigerHai();
                t.Stopp();
            }
            t.Results();

            Console.WriteLine("Fertig!");
        }

        private static void NewCounter()
        {
            CounterCreationData CCDLoewenProSekunde = new CounterCreationData();
            CCDLoewenProSekunde.CounterName = "Loewen pro Sekunde";
            CCDLoewenProSekunde.CounterHelp = "Angelegt von XY";
            // Monitoring tools show this counter as increments per second between samples, so each
            // Loewe construction counts toward the lion rate.
            CCDLoewenProSekunde.CounterType = PerformanceCounterType.RateOfCountsPerSecond32;

            CounterCreationData CCDLoewen = new CounterCreationData();
            CCDLoewen.CounterName="Loewen";
            CCDLoewen.CounterHelp = "Angelegt von XY";
            CCDLoewen.CounterType = PerformanceCounterType.NumberOfItems64;

            CounterCreationDataCollection CCDCollection = new CounterCreationDataCollection();
            CCDCollection.Add(CCDLoewenProSekunde);
            CCDCollection.Add(CCDLoewen);

            


            // Create fails when the category already exists, so any older one is removed first,
            // along with its counter definitions.
            if (PerformanceCounterCategory.Exists("iX"))
            {
                PerformanceCounterCategory.Delete("iX");
                Console.WriteLine("Leistungsindikatorkategorie iX gelöscht!");
            }

            PerformanceCounterCategory.Create("iX", "Demo", CCDCollection);
            Console.WriteLine("Leistungsindikatorkategorie iX angelegt!");

            PerformanceCounter pClionen = new PerformanceCounter("iX", "Loewen", "Speicherfresser1",false);
        }
    }
}
