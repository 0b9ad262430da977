/*
 * Holds an ellipse as a top-left corner plus a size, so the renderer can take its rectangle from
 * GetBounds, and hit-tests points against the ellipse's equation.
 */
using System;
using System.Drawing;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Core.Primitives
{
	/// <summary>
	/// An ellipse: p is the top-left corner of its bounds, p2 holds width (X) and height (Y).
	/// </summary>
	public class Ellipse : Primitive
	{
		public Point p;
		public Point p2;

		public Ellipse(Point center, int width, int height)
		{
			// Integer halving: width 5 centered at X=10 gives p.X=8, and GetCenterPoint gives back
			// 8+2=10.
			this.p = new Point(center.X - width / 2, center.Y - height / 2);
			this.p2 = new Point(width, height);
		}

		public Ellipse(Point center, int width, int height, LineStyle lineStyle) : this(center, width, height)
		{
			this.lineStyle = lineStyle;
		}

		public Point GetCenterPoint()
		{
			return new Point(this.p.X + this.p2.X / 2, this.p.Y + this.p2.Y / 2);
		}

		public Rectangle GetBounds()
		{
			return new Rectangle(this.p.X, this.p.Y, this.p2.X, this.p2.Y);
		}

		public override bool HitTest(Point point)
		{
			// A zero or negative size never hits, which also keeps the divisions below from
			// dividing by zero.
			if (this.p2.X <= 0 || this.p2.Y <= 0)
				return false;
			Point c = this.GetCenterPoint();
			// Scales both offsets so the ellipse becomes the unit circle: with width 10, a point 3
			// px right of center gives dx=0.6, and 0.36 ≤ 1 hits.
			double dx = (point.X - c.X) / (this.p2.X / 2.0);
			double dy = (point.Y - c.Y) / (this.p2.Y / 2.0);
			return dx * dx + dy * dy <= 1.0;
		}
	}
}
