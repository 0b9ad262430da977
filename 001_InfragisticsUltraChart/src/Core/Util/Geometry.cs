using System;
using System.Drawing;

namespace Infragistics.UltraChart.Core.Util
{
	/// <summary>
	/// Angle conversions and point tests.
	/// </summary>
	public sealed class Geometry
	{
		private Geometry() {}

		public static double DegreeToRadian(double degree)
		{
			return degree * Math.PI / 180.0;
		}

		public static double RadianToDegree(double radian)
		{
			return radian * 180.0 / Math.PI;
		}

		/// <summary>
		/// Whether the point lies strictly inside the rectangle; a point on its edge is outside.
		/// </summary>
		public static bool PointInsideRectangle(Point point, Rectangle rect)
		{
			return point.X > rect.Left && point.X < rect.Right && point.Y > rect.Top && point.Y < rect.Bottom;
		}
	}
}
