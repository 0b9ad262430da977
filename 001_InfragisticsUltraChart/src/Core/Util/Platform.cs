using System;
using System.Drawing;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Core.Util
{
	/// <summary>
	/// Text measuring in pixels.
	/// </summary>
	public sealed class Platform
	{
		private Platform() {}

		private static readonly Bitmap measureBitmap = new Bitmap(1, 1);
		private static readonly Graphics measureGraphics = Graphics.FromImage(measureBitmap);

		/// <summary>
		/// Size in pixels of the text drawn in the font; multi-line text counts every line.
		/// </summary>
		public static SizeF GetStringSizePixels(string text, Font font)
		{
			lock (measureGraphics)
			{
				return measureGraphics.MeasureString(text, font);
			}
		}

		/// <summary>
		/// Size in pixels of the text drawn with the label style; vertical text swaps width
		/// and height.
		/// </summary>
		public static SizeF GetLabelSizePixels(string text, LabelStyle labelStyle)
		{
			SizeF size = GetStringSizePixels(text, labelStyle.Font);

			if (labelStyle.Orientation == TextOrientation.VerticalLeftFacing)
			{
				return new SizeF(size.Height, size.Width);
			}

			return size;
		}
	}
}
