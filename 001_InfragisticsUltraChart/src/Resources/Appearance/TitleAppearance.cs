/*
 * Holds the settings of one chart title. Each setter stores the new value and then calls
 * UpdateAll, which is inherited from ChartAppearance. The chart component given to the constructor
 * goes to the base class. Font, Text and Visible call UpdateAll(true, true), while FontColor and
 * both alignments call UpdateAll(false, true).
 */
using System.ComponentModel;
using System.Drawing;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// A title on one side of the chart; keywords such as &lt;TODAY_DATE:d&gt; in its text are
	/// replaced.
	/// </summary>
	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class TitleAppearance : ChartAppearance
	{
		private Font font = DefaultConstants.D_TextFont;
		private Color fontColor = Color.Black;
		private string text = "";
		private bool visible = true;
		private StringAlignment horizontalAlign = StringAlignment.Near;
		private StringAlignment verticalAlign = StringAlignment.Center;

		public TitleAppearance(IChartComponent component) : base(component)
		{
		}

		/// <summary>
		/// Font has no DefaultValue attribute, unlike the other properties, so the designer has no
		/// attribute value to compare it with.
		/// </summary>
		[NotifyParentProperty(true)]
		public Font Font
		{
			get { return this.font; }
			set
			{
				this.font = value;
				this.UpdateAll(true, true);
			}
		}

		[DefaultValue(typeof(Color), "Black")]
		[NotifyParentProperty(true)]
		public Color FontColor
		{
			get { return this.fontColor; }
			set
			{
				this.fontColor = value;
				this.UpdateAll(false, true);
			}
		}

		[DefaultValue("")]
		[NotifyParentProperty(true)]
		public string Text
		{
			get { return this.text; }
			set
			{
				// The value is stored as given; null is not rejected here.
				this.text = value;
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

		[DefaultValue(StringAlignment.Near)]
		[NotifyParentProperty(true)]
		public StringAlignment HorizontalAlign
		{
			get { return this.horizontalAlign; }
			set
			{
				this.horizontalAlign = value;
				this.UpdateAll(false, true);
			}
		}

		[DefaultValue(StringAlignment.Center)]
		[NotifyParentProperty(true)]
		public StringAlignment VerticalAlign
		{
			get { return this.verticalAlign; }
			set
			{
				this.verticalAlign = value;
				this.UpdateAll(false, true);
			}
		}
	}
}
