namespace Infragistics.UltraChart.Shared.Styles
{
	/// <summary>
	/// Scale of a numeric axis.
	/// </summary>
	public enum NumericAxisType
	{
		Linear,
		Logarithmic
	}

	/// <summary>
	/// How the range of an axis is found.
	/// </summary>
	public enum AxisRangeType
	{
		Automatic,
		Custom
	}

	/// <summary>
	/// Kind of values an axis ruler maps.
	/// </summary>
	public enum RulerGenre
	{
		Numeric,
		Time,
		Set
	}

	/// <summary>
	/// How tick marks are spaced.
	/// </summary>
	public enum AxisTickStyle
	{
		Percentage,
		DataInterval
	}

	/// <summary>
	/// Identity of an axis.
	/// </summary>
	public enum AxisNumber
	{
		X_Axis,
		Y_Axis,
		Z_Axis,
		X2_Axis,
		Y2_Axis,
		Z2_Axis
	}

	/// <summary>
	/// What the items of a set-label axis are.
	/// </summary>
	public enum SetLabelAxisType
	{
		ContinuousData,
		GroupBySeries
	}
}
