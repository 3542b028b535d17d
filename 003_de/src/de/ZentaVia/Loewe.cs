/*
 * Lions whose construction increments two custom performance counters, while the hungry subclass
 * also allocates 10000 Beute objects. The counters live in category iX, instance Speicherfresser1,
 * which Speicherfresser.NewCounter creates before any lion is built.
 */
using System;
using Speicherfresser;
using System.Diagnostics;


namespace de.ZentaVia
{
	/// <summary>
	/// Ein Loewe
	/// </summary>
	public class Loewe
	{
		/// <summary>
		/// Konstruktor, Zaehler wird nur bei jeder Instanzierung erhöht
		/// </summary>
		public Loewe()
		{
			// Opened writable (readOnly false) so Increment can change the value, and disposed
			// right after each use.
			PerformanceCounter pc = new PerformanceCounter("iX", "Loewen pro Sekunde", "Speicherfresser1", false);
			pc.Increment();
			pc.Dispose();
			pc = new PerformanceCounter("iX", "Loewen", "Speicherfresser1", false);
			pc.Increment();
			pc.Dispose();
		}
	}

	public class HungrigerLoewe : Loewe
	{
		private const long ANZAHL = 10000;
		public Beute[] GefresseneTiere;
		public int Nr;
		public DateTime Datum;

		public HungrigerLoewe()
		{
			// The base Loewe constructor has already incremented both counters before this array
			// is filled.
			GefresseneTiere = new Beute[ANZAHL];
			for (int i = 0; i < ANZAHL; i++)
				GefresseneTiere[i] = new Beute("abcdefgijklmnopqrstuvwxyz", 1000);
		}
	}
}
