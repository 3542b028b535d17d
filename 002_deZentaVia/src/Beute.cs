/*
 * Creates many small objects: each GefraessigerHai constructor fills a 10,000-slot array with
 * separate Beute instances, which all share one interned name string and a calorie value of 1000.
 */
using System;

namespace de.ZentaVia
{
    public class Beute
    {
        private String Name;
        private Double Kalorien;

        public Beute(string s, double kal)
        {
            Name = s;
            Kalorien = kal;
        }
    }

    public class GefraessigerHai
    {
        private const long ANZAHL = 10000L;

        public Beute[] GefresseneFische;
        public GefraessigerHai()
        {
            GefresseneFische = new Beute[ANZAHL];
            for (int i = 0; i < ANZAHL; i++)
                GefresseneFische[i] = new Beute("abcdefgijklmnopqrstuvwxyz", 1000);
        }

    }
}
