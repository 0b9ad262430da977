using System;
using System.ComponentModel;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// A labelled item of a series.
	/// </summary>
	public abstract class DataPoint : ChartAppearance, ICloneable
	{
		private string label = "";

		[DefaultValue("")]
		public string Label
		{
			get { return this.label; }
			set
			{
				this.label = value;
				this.UpdateAll(false, true);
			}
		}

		object ICloneable.Clone()
		{
			return this.MemberwiseClone();
		}
	}

	/// <summary>
	/// A data point holding one number.
	/// </summary>
	public class NumericDataPoint : DataPoint
	{
		private double value;

		public NumericDataPoint()
		{
		}

		public NumericDataPoint(double value, string label)
		{
			this.value = value;
			this.Label = label;
		}

		[DefaultValue(0.0)]
		public double Value
		{
			get { return this.value; }
			set
			{
				this.value = value;
				this.UpdateAll(false, true);
			}
		}
	}

	/// <summary>
	/// A numeric data point at a point in time.
	/// </summary>
	public class NumericTimeDataPoint : NumericDataPoint
	{
		private DateTime timeValue;

		public DateTime TimeValue
		{
			get { return this.timeValue; }
			set
			{
				this.timeValue = value;
				this.UpdateAll(false, true);
			}
		}
	}

	/// <summary>
	/// The five numbers of a box plot: minimum, quartiles and maximum.
	/// </summary>
	public class BoxSet : DataPoint
	{
		private double min;
		private double q1;
		private double q2;
		private double q3;
		private double max;

		public double Min
		{
			get { return this.min; }
			set { this.min = value; this.UpdateAll(false, true); }
		}

		public double Q1
		{
			get { return this.q1; }
			set { this.q1 = value; this.UpdateAll(false, true); }
		}

		public double Q2
		{
			get { return this.q2; }
			set { this.q2 = value; this.UpdateAll(false, true); }
		}

		public double Q3
		{
			get { return this.q3; }
			set { this.q3 = value; this.UpdateAll(false, true); }
		}

		public double Max
		{
			get { return this.max; }
			set { this.max = value; this.UpdateAll(false, true); }
		}
	}

	/// <summary>
	/// The points of a numeric series.
	/// </summary>
	public class NumericDataPointCollection : ChartCollectionBase
	{
		public NumericDataPointCollection() : this(null)
		{
		}

		public NumericDataPointCollection(IChartComponent chartComponent) : base(chartComponent)
		{
		}

		public int Add(NumericDataPoint point)
		{
			return this.AddItem(point);
		}

		public NumericDataPoint this[int index]
		{
			get { return this.GetItem(index) as NumericDataPoint; }
			set { this.SetItem(index, value); }
		}
	}
}
