using System;
using System.ComponentModel;
using System.Drawing;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// The colors a chart paints its data items with: the palette the color model takes them
	/// from and the opacity of the filled faces.
	/// </summary>
	[TypeConverter(typeof(System.ComponentModel.ExpandableObjectConverter))]
	public class ColorAppearance : ChartAppearance
	{
		private Color[] _CustomPalette = null;
		private byte _AlphaLevel = 255;

		/// <summary>
		/// Constructor
		/// </summary>
		public ColorAppearance() : this(null) { }

		/// <summary>
		/// Constructor
		/// </summary>
		public ColorAppearance(IChartComponent chartComponent) : base(chartComponent)
		{
		}

		/// <summary>
		/// Colors given to the data items in turn; null or empty uses the built-in palette.
		/// </summary>
		[DefaultValue(null)]
		[NotifyParentProperty(true)]
		public virtual Color[] CustomPalette
		{
			get { return _CustomPalette; }
			set
			{
				_CustomPalette = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Opacity of the filled faces, 0 (transparent) to 255 (opaque).
		/// </summary>
		[DefaultValue((byte)255)]
		[NotifyParentProperty(true)]
		public virtual byte AlphaLevel
		{
			get { return _AlphaLevel; }
			set
			{
				_AlphaLevel = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// This method instructs the designer whether to write this object to the InitializeComponent or not.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public bool ShouldSerialize()
		{
			return (CustomPalette != null && CustomPalette.Length > 0) || AlphaLevel != 255;
		}

		/// <summary>
		/// This method allows the designer to reset the object to its default state.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public void Reset()
		{
			CustomPalette = null;
			AlphaLevel = 255;
		}
	}
}
