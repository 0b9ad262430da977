using System;
using System.Collections;
using Infragistics.UltraChart.Data;
using Infragistics.UltraChart.Data.Series;
using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Core.Layers
{
	/// <summary>
	/// Base of the funnel and pyramid layers: their data is one series of values, sorted as
	/// asked, the small ones folded into an "Others" item.
	/// </summary>
	public abstract class HierarchicalLayer : Layer
	{
		private NumericDataPointCollection _PointsInOthers = new NumericDataPointCollection();

		/// <summary>
		/// The item standing for all the values in Others; null when there is none.
		/// </summary>
		protected NumericDataPoint _OthersPoint = null;

		protected HierarchicalLayer(IChartComponent component, ChartCore core) : base(component, core)
		{
		}

		/// <summary>
		/// The points folded into Others.
		/// </summary>
		public virtual NumericDataPointCollection PointsInOthers
		{
			get { return _PointsInOthers; }
		}

		/// <summary>
		/// The point that represents all the points in Others.
		/// </summary>
		public virtual NumericDataPoint OthersPoint
		{
			get { return _OthersPoint; }
		}

		/// <summary>
		/// The items of a funnel or pyramid, in drawing order.
		/// </summary>
		public class GetFunnelPointsResult
		{
			/// <summary>The points to draw (NumericDataPoint), Others included.</summary>
			public ArrayList Points = new ArrayList();

			/// <summary>The point standing for the values in Others; null when there is none.</summary>
			public NumericDataPoint OthersPoint;

			/// <summary>The row the Others point is drawn as (one past the last data row).</summary>
			public int OthersRow;

			/// <summary>The series the points (but Others) come from; a point's row is its index here.</summary>
			public NumericSeries Series;

			/// <summary>The sum of all the values.</summary>
			public double Total;
		}

		/// <summary>
		/// Reads the values of a funnel or pyramid: the first numeric series of a series
		/// collection, otherwise the first column of the data, one point per row labelled with
		/// the row label. Values at or under othersPercent percent of the total (and zeros) are
		/// left out and added up into one Others point, labelled othersText, which goes at the
		/// end of the small values; the points left out go into pointsInOthers. The rest is
		/// sorted by value as asked; None keeps the data order.
		/// </summary>
		public static GetFunnelPointsResult GetFunnelPoints(IChartData data, string othersText, double othersPercent, SortStyle sort,
			NumericDataPointCollection pointsInOthers, LabelStyle labelStyle, DataAppearance dataAppearance)
		{
			GetFunnelPointsResult result = new GetFunnelPointsResult();

			SeriesCollection seriesCollection = data as SeriesCollection;
			if (seriesCollection != null)
			{
				foreach (ISeries series in seriesCollection)
				{
					result.Series = series as NumericSeries;
					if (result.Series != null)
						break;
				}
			}

			if (result.Series == null)
			{
				result.Series = new NumericSeries();
				for (int row = 0; row < data.GetRowCount(); row++)
					result.Series.Points.Add(new NumericDataPoint(data.GetValue(row, 0), data.GetRowLabel(row) as string));
			}

			ArrayList points = new ArrayList();
			for (int i = 0; i < result.Series.Points.Count; i++)
			{
				points.Add(result.Series.Points[i]);
				result.Total += result.Series.Points[i].Value;
			}

			double othersLimit = result.Total * othersPercent / 100.0;
			double othersTotal = 0;

			foreach (NumericDataPoint point in points)
			{
				if (point.Value <= othersLimit)
				{
					pointsInOthers.Add(point);
					othersTotal += point.Value;
				}
				else
				{
					result.Points.Add(point);
				}
			}

			if (sort == SortStyle.Ascending)
				result.Points.Sort(new ValueComparer(1));
			else if (sort == SortStyle.Descending)
				result.Points.Sort(new ValueComparer(-1));

			if (othersTotal > 0)
			{
				result.OthersPoint = new NumericDataPoint(othersTotal, othersText);
				result.OthersRow = result.Series.Points.Count;

				if (sort == SortStyle.Ascending)
					result.Points.Insert(0, result.OthersPoint);
				else
					result.Points.Add(result.OthersPoint);
			}

			return result;
		}

		private class ValueComparer : IComparer
		{
			private int direction;

			public ValueComparer(int direction)
			{
				this.direction = direction;
			}

			public int Compare(object x, object y)
			{
				return this.direction * ((NumericDataPoint)x).Value.CompareTo(((NumericDataPoint)y).Value);
			}
		}
	}
}
