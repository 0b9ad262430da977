/*
 * Holds the font, color, flip, clipping, wrapping, alignment and orientation of a text. Every
 * public setter, and Reset, tells the parent through UpdateParentProperty, which is inherited from
 * AppearanceHelper. ShouldSerialize and Reset repeat the defaults of the field initializers, so
 * all three must change together when a default changes. Clone builds its copy through the full
 * constructor.
 */
using System.ComponentModel;
using System.Drawing;
using Infragistics.UltraChart.Resources.Appearance;

namespace Infragistics.UltraChart.Shared.Styles
{
	/// <summary>
	/// Font, color, alignment and direction of a text.
	/// </summary>
	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class LabelStyle : AppearanceHelper
	{
		private Font font = DefaultConstants.D_TextFont;
		private Color fontColor = Color.Black;
		private bool flip = false;
		/// <summary>
		/// clipText and wrapText have no public property in this class. Only the constructor, Reset
		/// and Clone set them, yet ShouldSerialize still compares them.
		/// </summary>
		private bool clipText = true;
		private bool wrapText = false;
		private StringAlignment horizontalAlign = StringAlignment.Near;
		private StringAlignment verticalAlign = StringAlignment.Center;
		private TextOrientation orientation = TextOrientation.Horizontal;

		public LabelStyle()
		{
		}

		/// <summary>
		/// Stores every value as given and does not call UpdateParentProperty. A null font passes
		/// here, but it makes ShouldSerialize throw NullReferenceException when it calls
		/// font.Equals.
		/// </summary>
		public LabelStyle(Font font, Color fontColor, bool flip, bool clipText, bool wrapText, StringAlignment horizontalAlign, StringAlignment verticalAlign, TextOrientation orientation)
		{
			this.font = font;
			this.fontColor = fontColor;
			this.flip = flip;
			this.clipText = clipText;
			this.wrapText = wrapText;
			this.horizontalAlign = horizontalAlign;
			this.verticalAlign = verticalAlign;
			this.orientation = orientation;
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

		/// <summary>
		/// Whether the text is turned upside down.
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

		/// <summary>
		/// Returns whether any setting differs from its default.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public bool ShouldSerialize()
		{
			// Font.Equals compares font values, not references, so a newly built font equal to the
			// default still counts as default. One differing setting, for example wrapText set to
			// true, is enough to make the whole style serialize.
			return !this.font.Equals(DefaultConstants.D_TextFont) || this.fontColor != Color.Black || this.flip || !this.clipText || this.wrapText
				|| this.horizontalAlign != StringAlignment.Near || this.verticalAlign != StringAlignment.Center || this.orientation != TextOrientation.Horizontal;
		}

		/// <summary>
		/// Restores the defaults.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public void Reset()
		{
			// Writes the fields directly instead of going through the properties, so the parent is
			// told once, by the call at the end, rather than eight times.
			this.font = DefaultConstants.D_TextFont;
			this.fontColor = Color.Black;
			this.flip = false;
			this.clipText = true;
			this.wrapText = false;
			this.horizontalAlign = StringAlignment.Near;
			this.verticalAlign = StringAlignment.Center;
			this.orientation = TextOrientation.Horizontal;
			this.UpdateParentProperty();
		}

		public LabelStyle Clone()
		{
			LabelStyle copy = new LabelStyle(this.font, this.fontColor, this.flip, this.clipText, this.wrapText, this.horizontalAlign, this.verticalAlign, this.orientation);
			// The copy shares the same Font object as the original. The component is carried over,
			// so the copy stays attached to the same chart component.
			copy.component = this.component;
			return copy;
		}
	}
}
