using System.ComponentModel;
using System.Drawing;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// The labels of an axis: their text format, font, alignment and direction.
	/// </summary>
	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class AxisLabelAppearance : AppearanceHelper
	{
		private bool flip = false;
		private Font font = DefaultConstants.D_TextFont;
		private Color fontColor = Color.Black;
		private StringAlignment horizontalAlign = StringAlignment.Near;
		private StringAlignment verticalAlign = StringAlignment.Center;
		private AxisItemLabelFormat itemFormat = AxisItemLabelFormat.None;
		private string itemFormatString = "";
		private string seriesFormatString = "";
		private int orientationAngle = 0;
		private TextOrientation orientation = TextOrientation.Horizontal;
		private bool visible = true;

		public AxisLabelAppearance(ChartAppearance parent, string property) : base(parent, property)
		{
		}

		/// <summary>
		/// Whether the labels are turned upside down.
		/// </summary>
		[DefaultValue(false)]
		[NotifyParentProperty(true)]
		public bool Flip
		{
			get { return this.flip; }
			set
			{
				this.flip = value;
				this.UpdateParentProperty();
			}
		}

		[NotifyParentProperty(true)]
		public Font Font
		{
			get { return this.font; }
			set
			{
				this.font = value;
				this.UpdateParentProperty();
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
				this.UpdateParentProperty();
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
				this.UpdateParentProperty();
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
				this.UpdateParentProperty();
			}
		}

		/// <summary>
		/// What the item labels show; setting it puts the matching format into
		/// ItemFormatString (none, &lt;ITEM_LABEL&gt; or &lt;DATA_VALUE:00.##&gt;).
		/// </summary>
		[DefaultValue(AxisItemLabelFormat.None)]
		[NotifyParentProperty(true)]
		public AxisItemLabelFormat ItemFormat
		{
			get { return this.itemFormat; }
			set
			{
				this.itemFormat = value;

				switch (value)
				{
					case AxisItemLabelFormat.ItemLabel:
						this.itemFormatString = "<ITEM_LABEL>";
						break;
					case AxisItemLabelFormat.DataValue:
						this.itemFormatString = "<DATA_VALUE:00.##>";
						break;
					default:
						this.itemFormatString = "";
						break;
				}

				this.UpdateParentProperty();
			}
		}

		/// <summary>
		/// Format of the item labels; keywords such as &lt;ITEM_LABEL&gt; are replaced.
		/// </summary>
		[DefaultValue("")]
		[NotifyParentProperty(true)]
		public string ItemFormatString
		{
			get { return this.itemFormatString; }
			set
			{
				this.itemFormatString = value;
				this.UpdateParentProperty();
			}
		}

		/// <summary>
		/// Format of the series labels; keywords such as &lt;SERIES_LABEL&gt; are replaced.
		/// </summary>
		[DefaultValue("")]
		[NotifyParentProperty(true)]
		public string SeriesFormatString
		{
			get { return this.seriesFormatString; }
			set
			{
				this.seriesFormatString = value;
				this.UpdateParentProperty();
			}
		}

		/// <summary>
		/// Angle in degrees the labels are turned by, -360 to 360.
		/// </summary>
		[DefaultValue(0)]
		[NotifyParentProperty(true)]
		public int OrientationAngle
		{
			get { return this.orientationAngle; }
			set
			{
				this.ValidatePropertyInt("OrientationAngle", value, -360, 360);
				this.orientationAngle = value;
				this.UpdateParentProperty();
			}
		}

		[DefaultValue(TextOrientation.Horizontal)]
		[NotifyParentProperty(true)]
		public TextOrientation Orientation
		{
			get { return this.orientation; }
			set
			{
				this.orientation = value;
				this.UpdateParentProperty();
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
				this.UpdateParentProperty();
			}
		}
	}
}
