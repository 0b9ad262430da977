namespace Infragistics.UltraChart.Shared.Styles
{
	/// <summary>
	/// The kind of chart drawn. The value also indexes the control's per-type appearances.
	/// </summary>
	public enum ChartType
	{
		ColumnChart,
		AreaChart,
		BoxChart,
		BubbleChart,
		Composite,
		ConeChart3D,
		DoughnutChart,
		DoughnutChart3D,
		FunnelChart,
		FunnelChart3D,
		GanttChart,
		HeatMapChart,
		PieChart,
		PieChart3D,
		PointChart3D,
		PolarChart,
		ProbabilityChart,
		PyramidChart,
		PyramidChart3D,
		ScatterChart,
		ScatterLineChart,
		SplineAreaChart,
		StackBarChart,
		StackColumnChart
	}

	/// <summary>
	/// The kind of output being rendered.
	/// </summary>
	public enum RenderingType
	{
		Image,
		Svg,
		Flash
	}

	/// <summary>
	/// How much of the drawn chart a change makes stale: the layout and the layers
	/// (LayerLevelCache), or only the primitives of the scene (PrimitiveLevelCache).
	/// </summary>
	public enum CacheLevel
	{
		LayerLevelCache,
		PrimitiveLevelCache
	}

	/// <summary>
	/// Chart types whose data a legend shows.
	/// </summary>
	public enum ChartTypeData
	{
		DefaultData
	}

	/// <summary>
	/// Kinds of 3D pies.
	/// </summary>
	public enum PieType
	{
		Pie,
		Doughnut,
		ConcentricPie,
		ConcentricDoughnut
	}

	/// <summary>
	/// Layout of a stacked chart.
	/// </summary>
	public enum StackStyle
	{
		Normal
	}

	/// <summary>
	/// How null values are plotted.
	/// </summary>
	public enum NullHandling
	{
		Zero
	}
}
