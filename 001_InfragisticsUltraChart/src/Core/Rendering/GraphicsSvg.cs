using System;
using System.Drawing;
using System.Globalization;
using System.Xml;

namespace Infragistics.UltraChart.Core.Rendering
{
	/// <summary>
	/// Writes drawing values as SVG attributes.
	/// </summary>
	internal class GraphicsSvg
	{
		/// <summary>
		/// Writes a color attribute (fill, stroke...) as rgb(), plus its opacity when the color
		/// is not opaque; a fully transparent color is written as none.
		/// </summary>
		internal static void SetAttribute(string name, Color color, XmlTextWriter writer)
		{
			if (color.A == 0)
			{
				writer.WriteAttributeString(name, "none");
				return;
			}
			writer.WriteAttributeString(name, String.Format("rgb({0},{1},{2})", color.R, color.G, color.B));
			if (color.A < 255)
				writer.WriteAttributeString(name + "-opacity", (color.A / 255.0).ToString("0.###", CultureInfo.InvariantCulture));
		}
	}
}
