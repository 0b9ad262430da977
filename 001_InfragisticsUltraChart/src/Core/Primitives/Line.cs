using System;
using System.Drawing;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Core.Primitives
{
	/// <summary>
	/// A straight line from p1 to p2 stroked with its PE.
	/// </summary>
	public class Line : Primitive
	{
		public Point p1;
		public Point p2;

		public Line(Point p1, Point p2)
		{
			this.p1 = p1;
			this.p2 = p2;
		}

		public Line(Point p1, Point p2, LineStyle lineStyle) : this(p1, p2)
		{
			this.lineStyle = lineStyle;
		}

		public override bool HitTest(Point p)
		{
			// Within half the stroke (at least 2 px) of the segment.
			double dx = p2.X - p1.X, dy = p2.Y - p1.Y;
			double len2 = dx * dx + dy * dy;
			double t = len2 == 0 ? 0 : Math.Max(0, Math.Min(1, ((p.X - p1.X) * dx + (p.Y - p1.Y) * dy) / len2));
			double ex = p1.X + t * dx - p.X, ey = p1.Y + t * dy - p.Y;
			double tolerance = Math.Max(2, this.PE.StrokeWidth / 2.0);
			return ex * ex + ey * ey <= tolerance * tolerance;
		}
	}
}
