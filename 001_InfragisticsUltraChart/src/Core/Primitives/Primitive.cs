using System;
using System.Collections;
using System.Drawing;
using Infragistics.UltraChart.Core.Layers;
using Infragistics.UltraChart.Data.Series;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Core.Primitives
{
	/// <summary>
	/// What the chart may do with a primitive besides drawing it.
	/// </summary>
	[Flags]
	public enum PCaps
	{
		None = 0,
		/// <summary>The primitive is found by hit tests (mouse, tooltips).</summary>
		HitTest = 1,
		/// <summary>The primitive shows a tooltip.</summary>
		Tooltip = 2
	}

	/// <summary>
	/// One element of a scene graph. Besides its geometry it carries the look (PE, lineStyle)
	/// and, for data items, the row, column and value it stands for.
	/// </summary>
	public abstract class Primitive
	{
		private PaintElement pe = new PaintElement();

		/// <summary>Line caps and dash style of the outline.</summary>
		public LineStyle lineStyle = new LineStyle();

		/// <summary>Fill and stroke of the primitive.</summary>
		public PaintElement PE
		{
			get { return this.pe; }
			set { this.pe = value; }
		}

		/// <summary>Data row of the item drawn, -1 for decoration.</summary>
		public int Row = -1;

		/// <summary>Data column of the item drawn, -1 for decoration.</summary>
		public int Column = -1;

		/// <summary>Value of the item drawn.</summary>
		public object Value;

		/// <summary>Sum of the stacked values below this item.</summary>
		public object AccumulatedElementsValue;

		/// <summary>Chart type that drew the primitive.</summary>
		public ChartType Chart;

		/// <summary>Layer that drew the primitive.</summary>
		public Layer Layer;

		/// <summary>Data point behind the primitive, if the data came from a series.</summary>
		public DataPoint DataPoint;

		/// <summary>Series behind the primitive, if the data came from a series.</summary>
		public ISeries Series;

		/// <summary>Extra keyword values for the label formatter.</summary>
		public Hashtable Tags;

		/// <summary>Hit test and tooltip capabilities.</summary>
		public PCaps Caps = PCaps.None;

		/// <summary>
		/// Whether the point lies on the primitive.
		/// </summary>
		public abstract bool HitTest(Point p);

		/// <summary>
		/// Copies the data identity (row, column, value, layer...) of another primitive.
		/// </summary>
		public void CopyDataFrom(Primitive source)
		{
			this.Row = source.Row;
			this.Column = source.Column;
			this.Value = source.Value;
			this.AccumulatedElementsValue = source.AccumulatedElementsValue;
			this.Chart = source.Chart;
			this.Layer = source.Layer;
			this.DataPoint = source.DataPoint;
			this.Series = source.Series;
			this.Tags = source.Tags;
			this.Caps = source.Caps;
		}
	}
}
