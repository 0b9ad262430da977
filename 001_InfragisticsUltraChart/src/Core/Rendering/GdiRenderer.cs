using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Text;
using Infragistics.UltraChart.Core.Primitives;
using Infragistics.UltraChart.Render;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Shared.Events;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Core.Rendering
{
	/// <summary>
	/// Draws a scene graph with GDI+, each primitive with its paint element, line style and
	/// label style, on a Graphics or into an image.
	/// </summary>
	public class GdiRenderer
	{
		private Image image;
		private FlashContainer flashContainer;
		private SvgContainer svgContainer;

		/// <summary>
		/// Raised before each primitive is drawn; the handler may change it, put another in its
		/// place, or set none to leave it out.
		/// </summary>
		public event ChartDrawItemEventHandler ChartDrawItem;

		/// <summary>Flash file being written, null when not exporting to Flash.</summary>
		internal FlashContainer FlashContainer
		{
			get { return this.flashContainer; }
			set { this.flashContainer = value; }
		}

		/// <summary>SVG document being written, null when not exporting to SVG.</summary>
		internal SvgContainer SvgContainer
		{
			get { return this.svgContainer; }
			set { this.svgContainer = value; }
		}

		public void RenderChart(SceneGraph scene, int width, int height)
		{
			this.RenderChart(scene, new Size(width, height), SizeF.Empty);
		}

		/// <summary>
		/// Draws the scene into a new image of the given size and resolution (dots per inch;
		/// empty keeps the screen's).
		/// </summary>
		public void RenderChart(SceneGraph scene, Size size, SizeF resolution)
		{
			Bitmap bitmap = new Bitmap(Math.Max(1, size.Width), Math.Max(1, size.Height));
			if (resolution.Width > 0 && resolution.Height > 0)
				bitmap.SetResolution(resolution.Width, resolution.Height);
			using (Graphics g = Graphics.FromImage(bitmap))
			{
				this.Render(g, scene);
			}
			if (this.image != null)
				this.image.Dispose();
			this.image = bitmap;
		}

		/// <summary>The image last rendered by RenderChart.</summary>
		public Image GetImage()
		{
			return this.image;
		}

		public void Render(Graphics g, SceneGraph scene)
		{
			g.SmoothingMode = SmoothingMode.AntiAlias;
			g.TextRenderingHint = TextRenderingHint.AntiAlias;
			foreach (Primitive p in scene)
			{
				Primitive drawn = p;
				if (this.ChartDrawItem != null)
				{
					ChartDrawItemEventArgs e = new ChartDrawItemEventArgs(p);
					this.ChartDrawItem(this, e);
					drawn = e.Primitive;
				}
				if (drawn != null)
					this.DrawPrimitive(g, drawn);
			}
		}

		internal static Color FillColor(PaintElement pe)
		{
			if (pe.ElementType == PaintElementType.None)
				return Color.Empty;
			return Color.FromArgb(Math.Min(pe.Fill.A, pe.FillOpacity), pe.Fill);
		}

		private static Pen CreatePen(PaintElement pe, LineStyle style)
		{
			if (pe.StrokeWidth <= 0 || pe.Stroke.A == 0 || pe.StrokeOpacity == 0)
				return null;
			Pen pen = new Pen(Color.FromArgb(Math.Min(pe.Stroke.A, pe.StrokeOpacity), pe.Stroke), pe.StrokeWidth);
			if (style != null)
			{
				switch (style.DrawStyle)
				{
					case LineDrawStyle.Dash: pen.DashStyle = DashStyle.Dash; break;
					case LineDrawStyle.Dot: pen.DashStyle = DashStyle.Dot; break;
					case LineDrawStyle.DashDot: pen.DashStyle = DashStyle.DashDot; break;
					case LineDrawStyle.DashDotDot: pen.DashStyle = DashStyle.DashDotDot; break;
				}
				pen.StartCap = Cap(style.StartStyle);
				pen.EndCap = Cap(style.EndStyle);
			}
			return pen;
		}

		private static LineCap Cap(LineCapStyle style)
		{
			switch (style)
			{
				case LineCapStyle.ArrowAnchor: return LineCap.ArrowAnchor;
				case LineCapStyle.DiamondAnchor: return LineCap.DiamondAnchor;
				case LineCapStyle.RoundAnchor: return LineCap.RoundAnchor;
				case LineCapStyle.SquareAnchor: return LineCap.SquareAnchor;
			}
			return LineCap.Flat;
		}

		/// <summary>
		/// Fills and strokes a shape: fill first, outline over it.
		/// </summary>
		private static void FillAndStroke(Graphics g, Primitive p, GraphicsPath path)
		{
			Color fill = FillColor(p.PE);
			if (fill.A > 0)
			{
				using (Brush brush = new SolidBrush(fill))
					g.FillPath(brush, path);
			}
			Pen pen = CreatePen(p.PE, p.lineStyle);
			if (pen != null)
			{
				g.DrawPath(pen, path);
				pen.Dispose();
			}
		}

		public void DrawPrimitive(Graphics g, Primitive p)
		{
			if (this.svgContainer != null)
			{
				// Exporting to SVG: the primitive is also written as an element, inside its link,
				// transform and clip sections, with its tooltip.
				this.svgContainer.SetPrimitiveValues(p);
				this.svgContainer.OpenSection(g);
				GraphicsSvg.DrawPrimitive(this.svgContainer, p);
				this.svgContainer.CloseSection();
				this.svgContainer.ClosePrimitiveValues();
			}
			if (p is Path)
			{
				FillAndStroke(g, p, ((Path)p).GraphicsPath);
			}
			else if (p is Box)
			{
				Rectangle r = ((Box)p).rect;
				using (GraphicsPath path = new GraphicsPath())
				{
					path.AddRectangle(r);
					FillAndStroke(g, p, path);
				}
			}
			else if (p is Ellipse)
			{
				using (GraphicsPath path = new GraphicsPath())
				{
					path.AddEllipse(((Ellipse)p).GetBounds());
					FillAndStroke(g, p, path);
				}
			}
			else if (p is Line)
			{
				Pen pen = CreatePen(p.PE, p.lineStyle);
				if (pen != null)
				{
					g.DrawLine(pen, ((Line)p).p1, ((Line)p).p2);
					pen.Dispose();
				}
			}
			else if (p is Text)
			{
				DrawText(g, (Text)p);
			}
			else if (p is PointSet)
			{
				DrawPointSet(g, (PointSet)p);
			}
		}

		private static void DrawText(Graphics g, Text t)
		{
			string s = t.GetTextString();
			LabelStyle style = t.labelStyle;
			if (s == null || s.Length == 0 || style.Font == null)
				return;
			Rectangle r = t.GetActualBounds();
			using (Brush brush = new SolidBrush(style.FontColor))
			{
				if (style.Orientation == TextOrientation.VerticalLeftFacing)
				{
					// Reads upwards: turned a quarter left about the center of its bounds.
					GraphicsState state = g.Save();
					g.TranslateTransform(r.X + r.Width / 2f, r.Y + r.Height / 2f);
					g.RotateTransform(-90);
					g.DrawString(s, style.Font, brush, -r.Height / 2f, -r.Width / 2f);
					g.Restore(state);
				}
				else
				{
					g.DrawString(s, style.Font, brush, r.X, r.Y);
				}
			}
		}

		private static void DrawPointSet(Graphics g, PointSet set)
		{
			int size = set.GetMarkerSize();
			foreach (Point pt in set.points)
			{
				if (set.icon == PointIcon.Character)
				{
					using (Brush brush = new SolidBrush(FillColor(set.PE)))
						g.DrawString(set.character.ToString(), set.characterFont, brush, pt.X - size / 2f, pt.Y - size / 2f);
					continue;
				}
				using (GraphicsPath path = new GraphicsPath())
				{
					Rectangle r = new Rectangle(pt.X - size / 2, pt.Y - size / 2, size, size);
					if (set.icon == PointIcon.Circle)
						path.AddEllipse(r);
					else
						path.AddRectangle(r);
					FillAndStroke(g, set, path);
				}
			}
		}
	}
}
