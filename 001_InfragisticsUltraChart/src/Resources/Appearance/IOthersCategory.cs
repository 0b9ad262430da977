namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// An appearance that groups small values into one "others" item.
	/// </summary>
	public interface IOthersCategory
	{
		/// <summary>
		/// Percentage of the total at or under which a value goes into the others item.
		/// </summary>
		double OthersCategoryPercent { get; set; }

		/// <summary>
		/// Label of the others item.
		/// </summary>
		string OthersCategoryText { get; set; }
	}
}
