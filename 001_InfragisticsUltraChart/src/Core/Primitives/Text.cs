using System;
using System.Drawing;
using Infragistics.UltraChart.Core.Util;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Core.Primitives
{
	/// <summary>
	/// A label. With empty bounds size the text is anchored at the bounds location; otherwise
	/// it is laid out inside bounds. Either way labelStyle's alignments place it.
	/// </summary>
	public class Text : Primitive
	{
		public Rectangle bounds;
		public LabelStyle labelStyle;
		private string text;

		public Text(Point location, string text, LabelStyle labelStyle)
			: this(new Rectangle(location, Size.Empty), text, labelStyle)
		{
		}

		public Text(Rectangle bounds, string text, LabelStyle labelStyle)
		{
			this.bounds = bounds;
			this.text = text;
			this.labelStyle = labelStyle;
		}

		public string GetTextString()
		{
			return this.text;
		}

		public Text Clone()
		{
			Text t = new Text(this.bounds, this.text, this.labelStyle.Clone());
			t.CopyDataFrom(this);
			t.PE = this.PE;
			return t;
		}

		public void CopyStyleAndBoundsTo(Text target)
		{
			target.bounds = this.bounds;
			target.labelStyle = this.labelStyle.Clone();
		}

		/// <summary>
		/// The measured text placed in bounds by the alignments.
		/// </summary>
		public Rectangle GetActualBounds()
		{
			SizeF size = Platform.GetLabelSizePixels(this.text, this.labelStyle);
			int w = (int)Math.Ceiling(size.Width);
			int h = (int)Math.Ceiling(size.Height);
			return new Rectangle(Align(this.bounds.X, this.bounds.Width, w, this.labelStyle.HorizontalAlign),
				Align(this.bounds.Y, this.bounds.Height, h, this.labelStyle.VerticalAlign), w, h);
		}

		private static int Align(int start, int room, int size, StringAlignment align)
		{
			switch (align)
			{
				case StringAlignment.Center:
					return start + (room - size) / 2;
				case StringAlignment.Far:
					return start + room - size;
				default:
					return start;
			}
		}

		/// <summary>
		/// Whether the measured text fits the bounds; text anchored at a point always fits.
		/// </summary>
		public bool TextFitsInsideBounds()
		{
			if (this.bounds.Size == Size.Empty)
				return true;
			Rectangle actual = this.GetActualBounds();
			return actual.Width <= this.bounds.Width && actual.Height <= this.bounds.Height;
		}

		public override bool HitTest(Point p)
		{
			return this.GetActualBounds().Contains(p);
		}
	}
}
