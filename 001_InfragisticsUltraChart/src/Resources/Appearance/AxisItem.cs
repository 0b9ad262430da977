/*
 * Holds one axis's settings, with a nested label appearance and scroll-scale appearance that are
 * given this item and their property names. Each setter stores its value and calls UpdateAll. The
 * interval and visibility ask for relayout (LayerLevelCache) because they move things, while the
 * line colour and thickness only repaint (PrimitiveLevelCache). Range-checked setters throw before
 * storing, so a refused value leaves the old one in place. SetComponent passes a new chart on to
 * both nested appearances.
 */
using System.ComponentModel;
using System.Drawing;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// One axis: its line, labels, tick spacing and scrollbar.
	/// </summary>
	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class AxisItem : ChartAppearance
	{
		private AxisLabelAppearance labels;
		private ScrollScaleAppearance scrollScale;
		private double tickmarkInterval = 0.0;
		private bool visible = true;
		private Color lineColor = Color.Black;
		private int lineThickness = 1;

		public AxisItem(IChartComponent component) : base(component)
		{
			this.labels = new AxisLabelAppearance(this, "Labels");
			this.scrollScale = new ScrollScaleAppearance(this, "ScrollScale");
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public AxisLabelAppearance Labels
		{
			get { return this.labels; }
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public ScrollScaleAppearance ScrollScale
		{
			get { return this.scrollScale; }
		}

		/// <summary>
		/// Data distance between tick marks; 0 lets the chart choose.
		/// </summary>
		[DefaultValue(0.0)]
		[NotifyParentProperty(true)]
		public double TickmarkInterval
		{
			get { return this.tickmarkInterval; }
			set
			{
				// A negative value fails the check, and so does NaN, because the comparisons in
				// ValidatePropertyDouble are false for it; for example, -1 throws
				// ArgumentOutOfRangeException.
				this.ValidatePropertyDouble("TickmarkInterval", value, 0.0, double.MaxValue);
				this.tickmarkInterval = value;
				this.UpdateAll(true, true);
			}
		}

		[DefaultValue(true)]
		[NotifyParentProperty(true)]
		public bool Visible
		{
			get { return this.visible; }
			set
			{
				this.visible = value;
				this.UpdateAll(true, true);
			}
		}

		[DefaultValue(typeof(Color), "Black")]
		[NotifyParentProperty(true)]
		public Color LineColor
		{
			get { return this.lineColor; }
			set
			{
				this.lineColor = value;
				this.UpdateAll(false, true);
			}
		}

		[DefaultValue(1)]
		[NotifyParentProperty(true)]
		public int LineThickness
		{
			get { return this.lineThickness; }
			set
			{
				// Accepts 0 through 100 inclusive; 101 throws, and the thickness stays unchanged.
				this.ValidatePropertyInt("LineThickness", value, 0, 100);
				this.lineThickness = value;
				this.UpdateAll(false, true);
			}
		}

		public override void SetComponent(IChartComponent chartComponent)
		{
			base.SetComponent(chartComponent);
			this.labels.SetComponent(chartComponent);
			this.scrollScale.SetComponent(chartComponent);
		}
	}
}
