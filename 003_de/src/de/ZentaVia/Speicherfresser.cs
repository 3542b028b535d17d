/*
 * A console benchmark that times 10000 constructions each of HungrigerLoewe and GefraessigerHai
 * under labelled timer sections. Main first recreates the iX counter category that Loewe's
 * constructor increments, then runs a crude clock check before the allocation loop.
 */
using System;
using System.Collections;
using System.Diagnostics;
using Speicherfresser;

namespace de.ZentaVia
{
	class Speicherfresser
	{
		private static void einfacherZeitvergleich()
		{
			DateTime pruefStart = DateTime.Now;
			Console.WriteLine(DateTime.Now.Ticks);
			Console.WriteLine(DateTime.Now.Millisecond);

			// The loop body is empty, so only the cost of the bare iteration is measured.
			for (int i = 0; i < 1000000; i++);

			Console.WriteLine(DateTime.Now.Subtract(pruefStart).TotalMilliseconds);
		}


		[STAThread]
		static void Main(string[] args)
		{
			// This must run before any Loewe is built, because the counters the Loewe constructor
			// opens need the category to exist.
			NewCounter();
			einfacherZeitvergleich();


			Timer timer = new Timer();
			ArrayList liste = new ArrayList();
			Console.WriteLine("Start!");
			// Each pass builds 20000 Beute objects whose references go out of scope at once.
			for (int i = 0; i < 10000; i++)
			{
				timer.Start("Loewe");
				HungrigerLoewe L = new HungrigerLoewe();
				timer.Stopp();
				timer.Start("Hai");
				GefraessigerHai H = new GefraessigerHai();
				timer.Stopp();

			}

			timer.Results();

			Console.WriteLine("Fertig!");
		}


		private static void NewCounter()
		{
			CounterCreationData ccd = new CounterCreationData();
			ccd.CounterName = "Loewen pro Sekunde";
			ccd.CounterHelp = "Angelegt von MM";
			ccd.CounterType = PerformanceCounterType.RateOfCountsPerSecond64;

			CounterCreationData ccd2 = new CounterCreationData();
			ccd2.CounterName = "Loewen";
			ccd2.CounterHelp = "Angelegt von MM";
			ccd2.CounterType = PerformanceCounterType.NumberOfItems64;

			CounterCreationDataCollection counterCollection = new CounterCreationDataCollection();
			counterCollection.Add(ccd);
			counterCollection.Add(ccd2);
			// The category is deleted and recreated so the two counter definitions are set fresh,
			// because Create fails if the category already exists.
			if (PerformanceCounterCategory.Exists("iX"))
			{
				PerformanceCounterCategory.Delete("iX");
				Console.WriteLine("Leistungsindikatorkategorie iX gelöscht!");
			}
			PerformanceCounterCategory.Create("iX", "Demo", counterCollection);
			Console.WriteLine("Leistungsindikatorkategorie iX angelegt!");

			PerformanceCounter pc = new PerformanceCounter("iX", "Loewen", "Speicherfresser1", false);
		}
	}
}
