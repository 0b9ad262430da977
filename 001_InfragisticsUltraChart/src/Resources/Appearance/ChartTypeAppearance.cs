namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// Base of the settings specific to one chart type.
	/// </summary>
	public class ChartTypeAppearance : ChartAppearance
	{
		public ChartTypeAppearance()
		{
		}

		public ChartTypeAppearance(IChartComponent component) : base(component)
		{
		}

		/// <summary>
		/// Returns whether any setting differs from its default; the base has none.
		/// </summary>
		public virtual bool ShouldSerialize()
		{
			return false;
		}
	}
}
