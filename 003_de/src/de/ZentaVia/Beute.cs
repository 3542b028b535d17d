/*
 * Stores a prey's name and calorie count, both set once by the constructor.
 */
using System;


namespace de.ZentaVia
{
	/// <summary>
	/// Beutetiere
	/// </summary>
	public class Beute
	{
		private String Name;
		private double Kalorien;

		public Beute(string s, double kal)
		{
			Name = s;
			Kalorien = kal;
		}
	}
}
