using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using System.Text;
using System.Xml;
using Infragistics.UltraChart.Core.Primitives;
using Infragistics.UltraChart.Render;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Core.Rendering
{
	/// <summary>
	/// Writes drawing values as SVG attributes, and each primitive as an SVG element.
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

		/// <summary>
		/// Writes one primitive as the element that draws it, filled and stroked like the GDI+
		/// drawing. A primitive with a tooltip gets an id and the tooltip text as its title; the
		/// document's tooltip script shows the text of the element with that id.
		/// </summary>
		internal static void DrawPrimitive(SvgContainer svg, Primitive p)
		{
			XmlTextWriter writer = svg.TextWriter;
			if (p is Box)
			{
				writer.WriteStartElement("rect");
				SetRectangle(((Box)p).rect, writer);
			}
			else if (p is Ellipse)
			{
				Rectangle r = ((Ellipse)p).GetBounds();
				writer.WriteStartElement("ellipse");
				SetAttribute("cx", r.X + r.Width / 2f, writer);
				SetAttribute("cy", r.Y + r.Height / 2f, writer);
				SetAttribute("rx", r.Width / 2f, writer);
				SetAttribute("ry", r.Height / 2f, writer);
			}
			else if (p is Path)
			{
				writer.WriteStartElement("path");
				writer.WriteAttributeString("d", PathData(((Path)p).GraphicsPath));
			}
			else if (p is Line)
			{
				writer.WriteStartElement("line");
				SetAttribute("x1", ((Line)p).p1.X, writer);
				SetAttribute("y1", ((Line)p).p1.Y, writer);
				SetAttribute("x2", ((Line)p).p2.X, writer);
				SetAttribute("y2", ((Line)p).p2.Y, writer);
			}
			else if (p is Text)
			{
				Text t = (Text)p;
				if (t.GetTextString() == null || t.GetTextString().Length == 0 || t.labelStyle.Font == null)
					return;
				writer.WriteStartElement("text");
				SetFont(t.labelStyle.Font, t.labelStyle.FontColor, writer);
				Rectangle r = t.GetActualBounds();
				float ascent = Ascent(t.labelStyle.Font);
				if (t.labelStyle.Orientation == TextOrientation.VerticalLeftFacing)
				{
					// Reads upwards: turned a quarter left about the center of its bounds.
					writer.WriteAttributeString("transform", String.Format(CultureInfo.InvariantCulture,
						"translate({0},{1}) rotate(-90)", r.X + r.Width / 2f, r.Y + r.Height / 2f));
					SetAttribute("x", -r.Height / 2f, writer);
					SetAttribute("y", -r.Width / 2f + ascent, writer);
				}
				else
				{
					SetAttribute("x", r.X, writer);
					SetAttribute("y", r.Y + ascent, writer);
				}
				SetTooltip(svg, p, writer);
				writer.WriteString(t.GetTextString());
				writer.WriteEndElement();
				return;
			}
			else if (p is PointSet)
			{
				PointSet set = (PointSet)p;
				int size = set.GetMarkerSize();
				writer.WriteStartElement("g");
				SetPaint(p, writer);
				SetTooltip(svg, p, writer);
				foreach (Point pt in set.points)
				{
					Rectangle r = new Rectangle(pt.X - size / 2, pt.Y - size / 2, size, size);
					if (set.icon == PointIcon.Character)
					{
						writer.WriteStartElement("text");
						SetFont(set.characterFont, GdiRenderer.FillColor(set.PE), writer);
						writer.WriteAttributeString("stroke", "none");
						SetAttribute("x", r.X, writer);
						SetAttribute("y", r.Y + Ascent(set.characterFont), writer);
						writer.WriteString(set.character.ToString());
					}
					else if (set.icon == PointIcon.Circle)
					{
						writer.WriteStartElement("ellipse");
						SetAttribute("cx", r.X + size / 2f, writer);
						SetAttribute("cy", r.Y + size / 2f, writer);
						SetAttribute("rx", size / 2f, writer);
						SetAttribute("ry", size / 2f, writer);
					}
					else
					{
						writer.WriteStartElement("rect");
						SetRectangle(r, writer);
					}
					writer.WriteEndElement();
				}
				writer.WriteEndElement();
				return;
			}
			else
			{
				return;
			}
			SetPaint(p, writer);
			SetTooltip(svg, p, writer);
			writer.WriteEndElement();
		}

		private static void SetAttribute(string name, float value, XmlTextWriter writer)
		{
			writer.WriteAttributeString(name, value.ToString(CultureInfo.InvariantCulture));
		}

		private static void SetRectangle(Rectangle r, XmlTextWriter writer)
		{
			SetAttribute("x", r.X, writer);
			SetAttribute("y", r.Y, writer);
			SetAttribute("width", r.Width, writer);
			SetAttribute("height", r.Height, writer);
		}

		/// <summary>
		/// Fill, stroke, stroke width and dashes from the primitive's paint element and line style,
		/// as GdiRenderer draws them.
		/// </summary>
		private static void SetPaint(Primitive p, XmlTextWriter writer)
		{
			PaintElement pe = p.PE;
			SetAttribute("fill", GdiRenderer.FillColor(pe), writer);
			SetAttribute("stroke", pe.StrokeWidth <= 0 ? Color.Empty : Color.FromArgb(Math.Min(pe.Stroke.A, pe.StrokeOpacity), pe.Stroke), writer);
			SetAttribute("stroke-width", pe.StrokeWidth, writer);
			string dashes = null;
			switch (p.lineStyle == null ? LineDrawStyle.Solid : p.lineStyle.DrawStyle)
			{
				case LineDrawStyle.Dash: dashes = "3 1"; break;
				case LineDrawStyle.Dot: dashes = "1 1"; break;
				case LineDrawStyle.DashDot: dashes = "3 1 1 1"; break;
				case LineDrawStyle.DashDotDot: dashes = "3 1 1 1 1 1"; break;
			}
			if (dashes != null)
			{
				// Dash lengths are in stroke widths, as GDI+ counts them.
				StringBuilder scaled = new StringBuilder();
				foreach (string dash in dashes.Split(' '))
					scaled.Append(int.Parse(dash) * pe.StrokeWidth).Append(' ');
				writer.WriteAttributeString("stroke-dasharray", scaled.ToString().Trim());
			}
		}

		private static void SetFont(Font font, Color color, XmlTextWriter writer)
		{
			writer.WriteAttributeString("font-family", font.Name);
			SetAttribute("font-size", EmPixels(font), writer);
			if (font.Bold)
				writer.WriteAttributeString("font-weight", "bold");
			if (font.Italic)
				writer.WriteAttributeString("font-style", "italic");
			SetAttribute("fill", color, writer);
		}

		/// <summary>Font size in pixels at 96 dots per inch, as text is measured.</summary>
		private static float EmPixels(Font font)
		{
			return font.SizeInPoints * 96f / 72f;
		}

		/// <summary>
		/// Distance in pixels from the top of a line of text to its baseline: GDI+ places text
		/// by its top, SVG by its baseline.
		/// </summary>
		private static float Ascent(Font font)
		{
			return EmPixels(font) * font.FontFamily.GetCellAscent(font.Style) / font.FontFamily.GetEmHeight(font.Style);
		}

		private static void SetTooltip(SvgContainer svg, Primitive p, XmlTextWriter writer)
		{
			if (svg.toolTipString == "")
				return;
			svg.programPrimitive.Add(p);
			writer.WriteAttributeString("id", "Primitive" + svg.programPrimitive.Count);
			writer.WriteElementString("title", svg.toolTipString);
		}

		/// <summary>
		/// The outline of a GraphicsPath as SVG path data: M starts a figure, L draws a line,
		/// C a cubic Bezier (three points), Z closes the figure.
		/// </summary>
		private static string PathData(GraphicsPath path)
		{
			StringBuilder data = new StringBuilder();
			if (path.PointCount == 0)
				return "";
			PointF[] points = path.PathPoints;
			byte[] types = path.PathTypes;
			int bezierPoints = 0;
			for (int i = 0; i < points.Length; i++)
			{
				int type = types[i] & (int)PathPointType.PathTypeMask;
				if (type != (int)PathPointType.Bezier)
					bezierPoints = 0;
				if (type == (int)PathPointType.Start)
					data.Append("M");
				else if (type != (int)PathPointType.Bezier)
					data.Append("L");
				else if (bezierPoints++ % 3 == 0)
					data.Append("C");
				data.Append(points[i].X.ToString(CultureInfo.InvariantCulture)).Append(' ').Append(points[i].Y.ToString(CultureInfo.InvariantCulture)).Append(' ');
				if ((types[i] & (int)PathPointType.CloseSubpath) != 0)
					data.Append("Z ");
			}
			return data.ToString().Trim();
		}
	}
}
