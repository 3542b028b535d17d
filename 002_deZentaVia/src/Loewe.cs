/*
 * Counts lion constructions in two counters of the iX category under instance Speicherfresser1,
 * and makes each HungrigerLoewe hold 10,000 Beute objects, as the shark does. The category must
 * exist before any lion is built.
 */
using System;
using System.Diagnostics;

namespace de.ZentaVia
{
    public class Loewe
    {
        public Loewe()
        {
            // Passing false opens the counter as writable, which Increment needs.
            PerformanceCounter pClionen = new PerformanceCounter("iX", "Loewen pro Sekunde", "Speicherfresser1", false);
            pClionen.Increment();
            pClionen.Dispose();

          
            // Every Loewe construction opens two fresh counters and disposes each after use.
            pClionen = new PerformanceCounter("iX", "Loewen", "Speicherfresser1", false);
            pClionen.Increment();
            pClionen.Dispose();
        }
    }

    public class HungrigerLoewe : Loewe
    {
        private const long ANZAHL = 10000L;
        public Beute[] GefresseneTiere;
        public int Nr;
        public DateTime Datum;

        public HungrigerLoewe()
        {
            GefresseneTiere = new Beute[ANZAHL];
            for (int i = 0; i < ANZAHL; i++)
                GefresseneTiere[i] = new Beute("abcdefgijklmnopqrstuvwxyz", 1000);
        }
    }
}
