using System.ComponentModel;
using System.Drawing;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// When and how the tooltip of a chart item is shown.
	/// </summary>
	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class WinTooltipAppearance : ChartAppearance
	{
		private const string FORMATSTRING_DEFAULT = "<DATA_VALUE:00.##>";

		private Font font = DefaultConstants.D_TextFont;
		private Color fontColor = Color.Black;
		private Color backColor = Color.AntiqueWhite;
		private Color borderColor = Color.Black;
		private LineDrawStyle borderStyle = LineDrawStyle.Solid;
		private int borderThickness = 1;
		private byte alphaLevel = 255;
		private PaintElement pe = null;
		private string formatString = FORMATSTRING_DEFAULT;
		private TooltipDisplay display = TooltipDisplay.MouseMove;
		private bool useControl = true;

		public WinTooltipAppearance(IChartComponent component) : base(component)
		{
		}

		[NotifyParentProperty(true)]
		public Font Font
		{
			get { return this.font; }
			set
			{
				this.font = value;
				this.UpdateAll(false, true);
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

		[DefaultValue(typeof(Color), "AntiqueWhite")]
		[NotifyParentProperty(true)]
		public Color BackColor
		{
			get { return this.backColor; }
			set
			{
				this.backColor = value;
				this.UpdateAll(false, true);
			}
		}

		[DefaultValue(typeof(Color), "Black")]
		[NotifyParentProperty(true)]
		public Color BorderColor
		{
			get { return this.borderColor; }
			set
			{
				this.borderColor = value;
				this.UpdateAll(false, true);
			}
		}

		[DefaultValue(LineDrawStyle.Solid)]
		[NotifyParentProperty(true)]
		public LineDrawStyle BorderStyle
		{
			get { return this.borderStyle; }
			set
			{
				this.borderStyle = value;
				this.UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Thickness of the border in pixels; 0 draws the border in the back color.
		/// </summary>
		[DefaultValue(1)]
		[NotifyParentProperty(true)]
		public int BorderThickness
		{
			get { return this.borderThickness; }
			set
			{
				this.ValidatePropertyInt("BorderThickness", value, 0, 100);
				this.borderThickness = value;
				this.UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Opacity of the tooltip, 0 (transparent) to 255 (opaque).
		/// </summary>
		[DefaultValue((byte)255)]
		[NotifyParentProperty(true)]
		public byte AlphaLevel
		{
			get { return this.alphaLevel; }
			set
			{
				this.alphaLevel = value;
				this.UpdateAll(false, true);
			}
		}

		/// <summary>
		/// When set, the tooltip box is painted with it instead of the colors above.
		/// </summary>
		[DefaultValue(null)]
		[NotifyParentProperty(true)]
		public PaintElement PE
		{
			get { return this.pe; }
			set
			{
				this.pe = value;
				this.UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Text of the tooltip; keywords such as &lt;DATA_VALUE:00.##&gt; are replaced.
		/// </summary>
		[DefaultValue(FORMATSTRING_DEFAULT)]
		[NotifyParentProperty(true)]
		public string FormatString
		{
			get { return this.formatString; }
			set
			{
				this.formatString = value;
				this.UpdateAll(false, true);
			}
		}

		/// <summary>
		/// When the tooltip shows: never, on mouse move or on mouse click.
		/// </summary>
		[DefaultValue(TooltipDisplay.MouseMove)]
		[NotifyParentProperty(true)]
		public TooltipDisplay Display
		{
			get { return this.display; }
			set
			{
				this.display = value;
				this.UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Whether the tooltip is a window of its own (true) or drawn on the chart (false).
		/// </summary>
		[DefaultValue(true)]
		[NotifyParentProperty(true)]
		public bool UseControl
		{
			get { return this.useControl; }
			set
			{
				this.useControl = value;
				this.UpdateAll(false, true);
			}
		}
	}
}
