namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// Settings of an area chart.
	/// </summary>
	public class AreaChartAppearance : ChartTypeAppearance
	{
		public AreaChartAppearance()
		{
		}

		public AreaChartAppearance(IChartComponent component) : base(component)
		{
		}
	}
}
