using System;
using System.Drawing;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Core.Primitives
{
	/// <summary>
	/// Markers for a set of data points: a character of a font, or an icon of a size. The
	/// layer that places them fills points with their pixel positions.
	/// </summary>
	public class PointSet : Primitive
	{
		public DataPoint[] dataPoints;
		public Point[] points = new Point[0];
		public PointIcon icon = PointIcon.Character;
		public SymbolIconSize iconSize;
		public Font characterFont;
		public char character;

		public PointSet(DataPoint[] dataPoints, Font characterFont, char character)
		{
			this.dataPoints = dataPoints;
			this.characterFont = characterFont;
			this.character = character;
		}

		public PointSet(DataPoint[] dataPoints, PointIcon icon, SymbolIconSize iconSize)
		{
			this.dataPoints = dataPoints;
			this.icon = icon;
			this.iconSize = iconSize;
		}

		/// <summary>Marker width and height in pixels.</summary>
		public int GetMarkerSize()
		{
			if (this.icon == PointIcon.Character && this.characterFont != null)
				return (int)Math.Ceiling(this.characterFont.GetHeight());
			return 4 + 2 * (int)this.iconSize;
		}

		public override bool HitTest(Point p)
		{
			int half = this.GetMarkerSize() / 2;
			foreach (Point pt in this.points)
			{
				if (Math.Abs(pt.X - p.X) <= half && Math.Abs(pt.Y - p.Y) <= half)
					return true;
			}
			return false;
		}
	}
}
