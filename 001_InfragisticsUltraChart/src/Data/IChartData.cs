namespace Infragistics.UltraChart.Data
{
	/// <summary>
	/// A table of numbers with labelled rows and columns, as the layers read it.
	/// </summary>
	public interface IChartData
	{
		int GetRowCount();

		int GetColumnCount();

		/// <summary>
		/// The value at the row and column; 0 where the cell holds no number.
		/// </summary>
		double GetValue(int row, int column);

		object GetRowLabel(int row);

		object GetColumnLabel(int column);

		/// <summary>
		/// The smallest value of the table.
		/// </summary>
		double GetDataMin();

		/// <summary>
		/// The largest value of the table.
		/// </summary>
		double GetDataMax();
	}
}
