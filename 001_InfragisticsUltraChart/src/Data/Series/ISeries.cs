namespace Infragistics.UltraChart.Data.Series
{
	/// <summary>
	/// A labelled series of data points.
	/// </summary>
	public interface ISeries
	{
		string Label { get; }
	}
}
