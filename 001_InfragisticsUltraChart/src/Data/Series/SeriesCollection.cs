using System;
using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Resources.Appearance;

namespace Infragistics.UltraChart.Data.Series
{
	/// <summary>
	/// The series shown by a chart. As chart data each series is a row and each point a column.
	/// </summary>
	public class SeriesCollection : ChartCollectionBase, IChartData
	{
		public SeriesCollection(IChartComponent chartComponent) : base(chartComponent)
		{
		}

		public int Add(ISeries series)
		{
			return this.AddItem(series);
		}

		public ISeries this[int index]
		{
			get { return this.GetItem(index) as ISeries; }
			set { this.SetItem(index, value); }
		}

		#region IChartData

		public int GetRowCount()
		{
			return this.Count;
		}

		/// <summary>
		/// The point count of the longest series.
		/// </summary>
		public int GetColumnCount()
		{
			int count = 0;

			foreach (object item in this)
			{
				NumericSeries series = item as NumericSeries;

				if (series != null)
				{
					count = Math.Max(count, series.Points.Count);
				}
			}

			return count;
		}

		public double GetValue(int row, int column)
		{
			NumericSeries series = this[row] as NumericSeries;

			if (series == null || column >= series.Points.Count)
			{
				return 0.0;
			}

			return series.Points[column].Value;
		}

		public object GetRowLabel(int row)
		{
			ISeries series = this[row];
			return series != null ? series.Label : null;
		}

		/// <summary>
		/// The label of the point at the column in the first series long enough to have one.
		/// </summary>
		public object GetColumnLabel(int column)
		{
			foreach (object item in this)
			{
				NumericSeries series = item as NumericSeries;

				if (series != null && column < series.Points.Count)
				{
					return series.Points[column].Label;
				}
			}

			return null;
		}

		public double GetDataMin()
		{
			return this.FindExtreme(true);
		}

		public double GetDataMax()
		{
			return this.FindExtreme(false);
		}

		private double FindExtreme(bool min)
		{
			double result = min ? Double.MaxValue : Double.MinValue;
			bool found = false;

			foreach (object item in this)
			{
				NumericSeries series = item as NumericSeries;

				if (series == null)
				{
					continue;
				}

				foreach (NumericDataPoint point in series.Points)
				{
					result = min ? Math.Min(result, point.Value) : Math.Max(result, point.Value);
					found = true;
				}
			}

			return found ? result : 0.0;
		}

		#endregion IChartData
	}
}
