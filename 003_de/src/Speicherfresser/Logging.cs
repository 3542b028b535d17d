namespace Speicherfresser
{
	/// <summary>
	/// Logging
	/// </summary>
	public class Logging
	{
		/// <summary>
		/// Empty constructor; the class holds no state.
		/// </summary>
		public Logging()
		{
		}
	}
}
