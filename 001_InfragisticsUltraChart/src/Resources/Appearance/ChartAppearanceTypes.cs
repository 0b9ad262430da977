namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// Kinds of appearances a chart component hands out.
	/// </summary>
	public enum ChartAppearanceTypes
	{
		Color,
		Cone3D,
		Data,
		Doughnut,
		Funnel3D,
		Pie,
		Pyramid3D,
		Tooltip,
		View3D
	}
}
