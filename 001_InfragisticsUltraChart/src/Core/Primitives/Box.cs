using System;
using System.Drawing;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Core.Primitives
{
	/// <summary>
	/// A rectangle filled and stroked with its PE.
	/// </summary>
	public class Box : Primitive
	{
		public Rectangle rect;

		public Box(Rectangle rect)
		{
			this.rect = rect;
		}

		public Box(Rectangle rect, LineStyle lineStyle) : this(rect)
		{
			this.lineStyle = lineStyle;
		}

		public override bool HitTest(Point p)
		{
			// Zero-height columns still get one pixel to be found by.
			Rectangle r = this.rect;
			if (r.Height == 0) r.Height = 1;
			if (r.Width == 0) r.Width = 1;
			return r.Contains(p);
		}
	}
}
