using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using Infragistics.UltraChart.Core.Primitives;
using Infragistics.UltraChart.Data.Series;
using Infragistics.UltraChart.Resources.Appearance;

namespace Infragistics.UltraChart.Core.Layers
{
	/// <summary>
	/// A point or direction in 3D.
	/// </summary>
	internal struct Vector3D
	{
		public double X, Y, Z;

		public Vector3D(double x, double y, double z)
		{
			X = x;
			Y = y;
			Z = z;
		}

		public static Vector3D operator -(Vector3D a, Vector3D b)
		{
			return new Vector3D(a.X - b.X, a.Y - b.Y, a.Z - b.Z);
		}

		public static double Dot(Vector3D a, Vector3D b)
		{
			return a.X * b.X + a.Y * b.Y + a.Z * b.Z;
		}
	}

	/// <summary>
	/// One flat face of a 3D chart in view space, with the data item it belongs to.
	/// </summary>
	internal class Face3D
	{
		public Vector3D[] Points;
		public Color Fill;
		public Color Outline;

		public int Row;
		public int Column;
		public double Value;
		public NumericDataPoint DataPoint;
		public NumericSeries Series;
		public double Percent;
		public Hashtable Tags;

		// drawing order keys, used by the pie
		public int Half;
		public int Ring;
		public double Key;
	}

	/// <summary>
	/// Turns the model space of a 3D chart into pixels: rotation about the model's own vertical
	/// axis (Y), then about the screen's horizontal axis (X), then in the screen plane (Z), then
	/// a perspective division, then scaling into the chart's bounds. View space has X right,
	/// Y up and Z toward the viewer.
	/// </summary>
	internal class Projection3D
	{
		// light from the upper left front
		private static readonly Vector3D Light = new Vector3D(-0.3 / 1.0075, 0.45 / 1.0075, 0.85 / 1.0075);

		private double[] m = new double[9];
		private double distance;

		private double scale = 1;
		private double centerX, centerY;
		private PointF screenCenter;

		public Projection3D(double rotX, double rotY, double rotZ, int perspective)
		{
			double cx = Math.Cos(rotX), sx = Math.Sin(rotX);
			double cy = Math.Cos(rotY), sy = Math.Sin(rotY);
			double cz = Math.Cos(rotZ), sz = Math.Sin(rotZ);

			// Rx * Ry
			double[] xy = new double[]
			{
				cy, 0, sy,
				sx * sy, cx, -sx * cy,
				-cx * sy, sx, cx * cy
			};

			// Rz * (Rx * Ry)
			for (int col = 0; col < 3; col++)
			{
				m[col] = cz * xy[col] - sz * xy[3 + col];
				m[3 + col] = sz * xy[col] + cz * xy[3 + col];
				m[6 + col] = xy[6 + col];
			}

			// 0 is a parallel projection; 100 puts the eye 2.5 model units from the center
			this.distance = perspective <= 0 ? 0 : 2.5 + 10.0 * (100 - Math.Min(perspective, 100)) / 100.0;
		}

		/// <summary>
		/// Model space to view space.
		/// </summary>
		public Vector3D Rotate(double x, double y, double z)
		{
			return new Vector3D(
				m[0] * x + m[1] * y + m[2] * z,
				m[3] * x + m[4] * y + m[5] * z,
				m[6] * x + m[7] * y + m[8] * z);
		}

		/// <summary>
		/// The eye (or, without perspective, the direction toward it) in model space.
		/// </summary>
		public Vector3D EyeInModel()
		{
			double d = this.distance > 0 ? this.distance : 1;

			return new Vector3D(m[6] * d, m[7] * d, m[8] * d);
		}

		public bool IsParallel
		{
			get { return this.distance == 0; }
		}

		/// <summary>
		/// Whether a face through p (view space) with outward normal n is turned toward the eye.
		/// </summary>
		public bool FacesViewer(Vector3D p, Vector3D n)
		{
			if (this.distance == 0)
				return n.Z > 1e-9;

			return Vector3D.Dot(n, new Vector3D(-p.X, -p.Y, this.distance - p.Z)) > 1e-9;
		}

		/// <summary>
		/// The color of a face with outward normal n (view space) under the chart's light.
		/// </summary>
		public static Color Shade(Color color, Vector3D n)
		{
			double length = Math.Sqrt(Vector3D.Dot(n, n));
			double light = length > 0 ? Math.Max(0, Vector3D.Dot(n, Light) / length) : 0;
			double f = 0.55 + 0.45 * light;

			return Color.FromArgb(color.A, (int)(color.R * f), (int)(color.G * f), (int)(color.B * f));
		}

		private PointF Project(Vector3D v)
		{
			double f = this.distance == 0 ? 1 : this.distance / (this.distance - v.Z);

			return new PointF((float)(v.X * f), (float)(v.Y * f));
		}

		/// <summary>
		/// Scales the given view space points to fill the bounds as far as they fit, the same
		/// way in X and Y, and centers them on center.
		/// </summary>
		public void Fit(IList<Vector3D> points, RectangleF bounds, PointF center)
		{
			if (points.Count == 0)
				return;

			double minX = double.MaxValue, minY = double.MaxValue, maxX = double.MinValue, maxY = double.MinValue;

			foreach (Vector3D v in points)
			{
				PointF p = this.Project(v);
				minX = Math.Min(minX, p.X);
				maxX = Math.Max(maxX, p.X);
				minY = Math.Min(minY, p.Y);
				maxY = Math.Max(maxY, p.Y);
			}

			double sx = maxX > minX ? bounds.Width / (maxX - minX) : double.MaxValue;
			double sy = maxY > minY ? bounds.Height / (maxY - minY) : double.MaxValue;

			this.scale = Math.Min(sx, sy);
			if (this.scale == double.MaxValue)
				this.scale = 1;

			this.centerX = (minX + maxX) / 2;
			this.centerY = (minY + maxY) / 2;
			this.screenCenter = center;
		}

		/// <summary>
		/// View space to pixels (after Fit).
		/// </summary>
		public PointF ToScreen(Vector3D v)
		{
			PointF p = this.Project(v);

			return new PointF(
				(float)(this.screenCenter.X + (p.X - this.centerX) * this.scale),
				(float)(this.screenCenter.Y - (p.Y - this.centerY) * this.scale));
		}

		/// <summary>
		/// Splits the angles from a0 to a1 into the runs where a curved surface is turned
		/// toward the eye; the ends of a run are refined to the silhouette. With closed, a run
		/// through a1 continues the run starting at a0 (a full turn).
		/// </summary>
		public static List<List<double>> FacingRuns(Func<double, bool> facing, double a0, double a1, double step, bool closed)
		{
			List<List<double>> runs = new List<List<double>>();
			List<double> run = null;
			int count = Math.Max(1, (int)Math.Ceiling((a1 - a0) / step));
			double previousAngle = a0;
			bool previous = false;

			for (int i = 0; i <= count; i++)
			{
				double a = a0 + (a1 - a0) * i / count;
				bool now = facing(a);

				if (now != previous && i > 0)
				{
					double from = previousAngle, to = a;
					for (int j = 0; j < 20; j++)
					{
						double middle = (from + to) / 2;
						if (facing(middle) == previous)
							from = middle;
						else
							to = middle;
					}

					if (now)
					{
						run = new List<double>();
						runs.Add(run);
					}
					run.Add((from + to) / 2);
				}
				else if (now && i == 0)
				{
					run = new List<double>();
					runs.Add(run);
				}

				if (now)
					run.Add(a);

				previous = now;
				previousAngle = a;
			}

			if (closed && runs.Count > 1 && facing(a0) && facing(a1))
			{
				List<double> first = runs[0];
				List<double> last = runs[runs.Count - 1];
				foreach (double a in first)
					last.Add(a + (a1 - a0));
				runs.RemoveAt(0);
			}

			return runs;
		}

		/// <summary>
		/// Moves the label boxes on each side of a chart down where needed so that their
		/// centers are at least gap pixels apart.
		/// </summary>
		public static void SpreadLabels(IList labels, float gap)
		{
			foreach (bool left in new bool[] { true, false })
			{
				List<Label3DPosition> side = new List<Label3DPosition>();
				foreach (Label3DPosition label in labels)
					if ((label.AxisPosition.X < label.LabelPosition.X) == left)
						side.Add(label);

				side.Sort(delegate(Label3DPosition a, Label3DPosition b) { return a.AxisPosition.Y.CompareTo(b.AxisPosition.Y); });
				for (int i = 1; i < side.Count; i++)
					if (side[i].AxisPosition.Y < side[i - 1].AxisPosition.Y + gap)
						side[i].AxisPosition.Y = side[i - 1].AxisPosition.Y + gap;
			}
		}

		/// <summary>
		/// Makes the fill primitive of each face, in the order given, and, if outlineWidth is
		/// above 0, a stroke-only primitive of the same outline.
		/// </summary>
		public void CreatePrimitives(IList<Face3D> faces, bool wedges, float outlineWidth, ArrayList fills, ArrayList outlines)
		{
			foreach (Face3D face in faces)
			{
				PointF[] points = new PointF[face.Points.Length];
				for (int i = 0; i < points.Length; i++)
					points[i] = this.ToScreen(face.Points[i]);

				GraphicsPath graphicsPath = new GraphicsPath();
				graphicsPath.AddPolygon(points);

				Path fill = wedges ? new Wedge(graphicsPath) : new Path(graphicsPath);
				fill.Row = face.Row;
				fill.Column = face.Column;
				fill.Value = face.Value;
				fill.DataPoint = face.DataPoint;
				fill.Series = face.Series;
				fill.Percent = face.Percent;
				fill.Caps = PCaps.HitTest | PCaps.Tooltip;
				// the tooltip takes its <PERCENT_VALUE> (and an Others item's values) from the tags
				fill.Tags = face.Tags != null ? face.Tags : new Hashtable();
				fill.Tags["PERCENT_VALUE"] = face.Percent;

				// the stroke in the fill color closes the hairline gaps between faces
				fill.PE.Fill = face.Fill;
				fill.PE.FillOpacity = face.Fill.A;
				fill.PE.Stroke = face.Fill;
				fill.PE.StrokeOpacity = face.Fill.A;
				fill.PE.StrokeWidth = 1;
				fills.Add(fill);

				if (outlineWidth > 0)
				{
					Path outline = new Path((GraphicsPath)graphicsPath.Clone());
					outline.PE.Fill = Color.Transparent;
					outline.PE.FillOpacity = 0;
					outline.PE.Stroke = face.Outline;
					outline.PE.StrokeOpacity = face.Outline.A;
					outline.PE.StrokeWidth = (int)Math.Ceiling(outlineWidth);
					outlines.Add(outline);
				}
			}
		}
	}
}
