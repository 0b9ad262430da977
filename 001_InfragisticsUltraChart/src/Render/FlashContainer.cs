// Stand-in for a Flash (SWF) movie writer: no available library renders a chart as a Flash
// movie, so this writes the plainest valid .swf of the chart: its size and background colour,
// one frame, and none of the chart's primitives.
using System;
using System.IO;

namespace Infragistics.UltraChart.Render
{
	/// <summary>
	/// Writes one chart as a Flash movie: CreateFile takes the chart's size, CloseFile writes
	/// an uncompressed SWF of that size filled with the chart's background colour.
	/// </summary>
	internal class FlashContainer
	{
		private int width;
		private int height;

		internal FlashContainer()
		{
		}

		internal void CreateFile(object stream, Infragistics.Win.UltraWinChart.UltraChart chartControl, int width, int height, object page)
		{
			this.width = width;
			this.height = height;
		}

		/// <summary>
		/// Header ("FWS", version, file length, frame size, frame rate, frame count), then the
		/// SetBackgroundColor, ShowFrame and End tags. Sizes are in twips (20 per pixel).
		/// </summary>
		internal void CloseFile(Stream stream, Infragistics.Win.UltraWinChart.UltraChart chartControl)
		{
			MemoryStream body = new MemoryStream();
			WriteRect(body, this.width * 20, this.height * 20);
			body.Write(new byte[] { 0, 12, 1, 0 }, 0, 4);	// 12 frames a second (8.8 fixed), 1 frame
			// Tag headers are code << 6 | length, low byte first: SetBackgroundColor is 9 with 3
			// bytes (RGB), ShowFrame 1 and End 0, both empty.
			body.Write(new byte[] { 0x43, 0x02, chartControl.BackColor.R, chartControl.BackColor.G, chartControl.BackColor.B }, 0, 5);
			body.Write(new byte[] { 0x40, 0x00, 0x00, 0x00 }, 0, 4);

			int length = 8 + (int)body.Length;
			stream.Write(new byte[] { (byte)'F', (byte)'W', (byte)'S', 6,
				(byte)length, (byte)(length >> 8), (byte)(length >> 16), (byte)(length >> 24) }, 0, 8);
			body.WriteTo(stream);
			stream.Flush();
		}

		/// <summary>
		/// A RECT from (0, 0) to (xMax, yMax): the bit count of each field in 5 bits, then
		/// Xmin, Xmax, Ymin, Ymax as signed fields of that many bits, padded to a whole byte.
		/// </summary>
		private static void WriteRect(Stream stream, int xMax, int yMax)
		{
			int bits = 1;
			while ((Math.Max(xMax, yMax) >> (bits - 1)) != 0)
				bits++;
			int[] fields = { bits, 0, xMax, 0, yMax };
			int value = 0;
			int count = 0;
			for (int f = 0; f < fields.Length; f++)
			{
				for (int bit = (f == 0 ? 5 : bits) - 1; bit >= 0; bit--)
				{
					value = value << 1 | (fields[f] >> bit & 1);
					if (++count == 8)
					{
						stream.WriteByte((byte)value);
						value = 0;
						count = 0;
					}
				}
			}
			if (count > 0)
				stream.WriteByte((byte)(value << (8 - count)));
		}
	}
}
