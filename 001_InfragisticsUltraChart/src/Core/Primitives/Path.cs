using System;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace Infragistics.UltraChart.Core.Primitives
{
	/// <summary>
	/// A closed outline in pixels, filled and stroked with its PE.
	/// </summary>
	public class Path : Primitive
	{
		private GraphicsPath graphicsPath;
		private Point exclusivePoint = Point.Empty;

		/// <summary>Share of the total the item drawn stands for (pie slices), in percent.</summary>
		public double Percent;

		public Path(GraphicsPath path)
		{
			this.graphicsPath = path;
		}

		public Path(PointF[] points)
		{
			this.graphicsPath = new GraphicsPath();
			this.graphicsPath.AddPolygon(points);
		}

		public GraphicsPath GraphicsPath
		{
			get { return this.graphicsPath; }
		}

		/// <summary>
		/// A point inside the path that hit tests back to it (cached by the chart's hit test).
		/// </summary>
		public Point ExclusivePoint
		{
			get { return this.exclusivePoint; }
			set { this.exclusivePoint = value; }
		}

		public override bool HitTest(Point p)
		{
			return this.graphicsPath.IsVisible(p);
		}
	}
}
