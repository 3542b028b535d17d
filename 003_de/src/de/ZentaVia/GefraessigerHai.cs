/*
 * Constructing a shark allocates 10000 Beute objects, all with the same name literal and 1000
 * calories.
 */
namespace de.ZentaVia
{
	public class GefraessigerHai
	{
		private const long ANZAHL = 10000;
		public Beute[] GefresseneFische;

		public GefraessigerHai()
		{
			GefresseneFische = new Beute[ANZAHL];
			for (int i = 0; i < ANZAHL; i++)
				GefresseneFische[i] = new Beute("abcdefgijklmnopqrstuvwxyz", 1000);
		}
	}
}
