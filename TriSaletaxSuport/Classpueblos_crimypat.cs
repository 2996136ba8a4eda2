namespace tributalib
{
	/// <summary>
	/// Towns of the monthly municipal sales-tax return.
	/// </summary>
	public class Classpueblos_crimypat
	{
		public enum Pueblos
		{
			Caguas,
			Carolina,
			Guaynabo,
			Hormigueros,
			Ponce,
			San_Juan
		}
	}
}
