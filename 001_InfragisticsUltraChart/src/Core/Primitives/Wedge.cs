using System;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace Infragistics.UltraChart.Core.Primitives
{
	/// <summary>
	/// A pie slice. Flat slices are built from center, radius and angles; 3D slices pass the
	/// projected outline.
	/// </summary>
	public class Wedge : Path
	{
		public Wedge(GraphicsPath path) : base(path)
		{
		}

		/// <summary>
		/// A flat slice; angles in degrees, clockwise from the positive X axis.
		/// </summary>
		public Wedge(Point center, int radius, float startAngle, float sweepAngle) : base(new GraphicsPath())
		{
			if (radius > 0 && sweepAngle != 0)
			{
				this.GraphicsPath.AddPie(center.X - radius, center.Y - radius, 2 * radius, 2 * radius, startAngle, sweepAngle);
			}
		}
	}
}
