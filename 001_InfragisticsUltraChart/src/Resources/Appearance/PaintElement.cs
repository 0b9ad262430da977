using System.ComponentModel;
using System.Drawing;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// How an area is filled and outlined: fill and stroke colors, their opacities and the
	/// stroke width.
	/// </summary>
	[TypeConverter(typeof(PaintElementConverter))]
	public class PaintElement : AppearanceHelper
	{
		private PaintElementType elementType = PaintElementType.SolidFill;
		private Color fill = Color.Transparent;
		private byte fillOpacity = 255;
		private Color stroke = Color.Black;
		private byte strokeOpacity = 255;
		private int strokeWidth = 1;

		public PaintElement()
		{
		}

		public PaintElement(ChartAppearance parent, string propertyName) : base(parent, propertyName)
		{
		}

		/// <summary>
		/// Whether the area is filled (SolidFill) or only outlined (None).
		/// </summary>
		[DefaultValue(PaintElementType.SolidFill)]
		[NotifyParentProperty(true)]
		public PaintElementType ElementType
		{
			get { return this.elementType; }
			set
			{
				this.elementType = value;
				this.UpdateParentProperty();
			}
		}

		[DefaultValue(typeof(Color), "Transparent")]
		[NotifyParentProperty(true)]
		public Color Fill
		{
			get { return this.fill; }
			set
			{
				this.fill = value;
				this.UpdateParentProperty();
			}
		}

		/// <summary>
		/// Opacity of the fill, 0 (transparent) to 255 (opaque).
		/// </summary>
		[DefaultValue((byte)255)]
		[NotifyParentProperty(true)]
		public byte FillOpacity
		{
			get { return this.fillOpacity; }
			set
			{
				this.fillOpacity = value;
				this.UpdateParentProperty();
			}
		}

		[DefaultValue(typeof(Color), "Black")]
		[NotifyParentProperty(true)]
		public Color Stroke
		{
			get { return this.stroke; }
			set
			{
				this.stroke = value;
				this.UpdateParentProperty();
			}
		}

		/// <summary>
		/// Opacity of the outline, 0 (transparent) to 255 (opaque).
		/// </summary>
		[DefaultValue((byte)255)]
		[NotifyParentProperty(true)]
		public byte StrokeOpacity
		{
			get { return this.strokeOpacity; }
			set
			{
				this.strokeOpacity = value;
				this.UpdateParentProperty();
			}
		}

		/// <summary>
		/// Width of the outline in pixels; 0 draws none.
		/// </summary>
		[DefaultValue(1)]
		[NotifyParentProperty(true)]
		public int StrokeWidth
		{
			get { return this.strokeWidth; }
			set
			{
				this.ValidatePropertyInt("StrokeWidth", value, 0, 100);
				this.strokeWidth = value;
				this.UpdateParentProperty();
			}
		}

		/// <summary>
		/// Whether both paint elements draw the same.
		/// </summary>
		public bool Match(PaintElement other)
		{
			return other != null && this.elementType == other.elementType && this.fill == other.fill && this.fillOpacity == other.fillOpacity
				&& this.stroke == other.stroke && this.strokeOpacity == other.strokeOpacity && this.strokeWidth == other.strokeWidth;
		}

		public PaintElement Clone()
		{
			PaintElement copy = new PaintElement(this.parentAppearance, this.appearanceProperty);
			copy.component = this.component;
			copy.elementType = this.elementType;
			copy.fill = this.fill;
			copy.fillOpacity = this.fillOpacity;
			copy.stroke = this.stroke;
			copy.strokeOpacity = this.strokeOpacity;
			copy.strokeWidth = this.strokeWidth;
			return copy;
		}

		/// <summary>
		/// Returns whether any setting differs from its default.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public bool ShouldSerialize()
		{
			return !this.Match(new PaintElement());
		}
	}

	/// <summary>
	/// Shows a paint element as an expandable set of properties.
	/// </summary>
	public class PaintElementConverter : ExpandableObjectConverter
	{
	}
}
