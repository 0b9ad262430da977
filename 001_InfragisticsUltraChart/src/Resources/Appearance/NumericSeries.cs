/*
 * A labelled series that owns a NumericDataPointCollection created on the same chart component.
 * SetComponent passes a new component on to the collection, so the series and its points stay
 * attached to the same chart. Clone builds a new series on the same component, copies the label
 * and swaps in a cloned point collection.
 */
using System;
using System.ComponentModel;
using Infragistics.UltraChart.Data.Series;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// A labelled series of numbers.
	/// </summary>
	public class NumericSeries : ChartAppearance, ISeries, ICloneable
	{
		private string label = "";
		private NumericDataPointCollection points;

		public NumericSeries() : this(null)
		{
		}

		public NumericSeries(IChartComponent component) : base(component)
		{
			this.points = new NumericDataPointCollection(component);
		}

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

		/// <summary>
		/// Points has no setter, so the designer serializes the collection's contents instead of
		/// assigning a new collection.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public NumericDataPointCollection Points
		{
			get { return this.points; }
		}

		public override void SetComponent(IChartComponent chartComponent)
		{
			base.SetComponent(chartComponent);
			this.points.SetComponent(chartComponent);
		}

		object ICloneable.Clone()
		{
			// The constructor gives the copy an empty collection first, which the next lines
			// replace with a clone of this series' points.
			NumericSeries copy = new NumericSeries(this.component);
			copy.label = this.label;
			copy.points = (NumericDataPointCollection)this.points.Clone();
			return copy;
		}
	}
}
