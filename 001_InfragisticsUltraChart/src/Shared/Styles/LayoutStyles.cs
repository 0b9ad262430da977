using System;

namespace Infragistics.UltraChart.Shared.Styles
{
	/// <summary>
	/// Side of the chart the legend is placed on.
	/// </summary>
	public enum LegendLocation
	{
		Left,
		Right,
		Top,
		Bottom
	}

	/// <summary>
	/// How a legend shows empty points.
	/// </summary>
	public enum LegendEmptyDisplayType
	{
		PE
	}

	/// <summary>
	/// Which properties of a location are used.
	/// </summary>
	[Flags]
	public enum LocationType
	{
		RowColumn = 1,
		DataValues = 2,
		Pixels = 4,
		Percentage = 8
	}

	/// <summary>
	/// What may be done to axis labels that do not fit.
	/// </summary>
	[Flags]
	public enum AxisLabelLayoutBehaviors
	{
		None = 0,
		Rotate = 1,
		Wrap = 2,
		Datum = 4
	}

	/// <summary>
	/// Direction text runs in.
	/// </summary>
	public enum TextOrientation
	{
		Horizontal,
		VerticalLeftFacing
	}

	/// <summary>
	/// What an axis label shows.
	/// </summary>
	public enum AxisItemLabelFormat
	{
		None,
		ItemLabel,
		DataValue
	}

	/// <summary>
	/// Where the labels of a funnel or pyramid chart go.
	/// </summary>
	public enum FunnelLabelLocation
	{
		Left,
		Right
	}

	/// <summary>
	/// Which dimension of a funnel, pyramid or cone the values drive.
	/// </summary>
	public enum HierarchicalChartAxis
	{
		HeightAndRadius,
		HeightWithSlopeConstant
	}

	/// <summary>
	/// Order items are drawn in.
	/// </summary>
	public enum SortStyle
	{
		None,
		Ascending,
		Descending
	}

	/// <summary>
	/// Where labels are being rendered; passed to the label formatter's environment.
	/// </summary>
	public enum LabelRenderLocation
	{
		ChartLayer,
		AdornmentLayer
	}

	/// <summary>
	/// When a tooltip is shown.
	/// </summary>
	public enum TooltipDisplay
	{
		Never,
		MouseMove,
		MouseClick
	}
}
