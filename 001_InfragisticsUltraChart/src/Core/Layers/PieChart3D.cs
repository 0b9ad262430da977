using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Core.Layers
{
	/// <summary>
	/// The geometry of a 3D pie or doughnut: up to three concentric rings of slices, each slice
	/// a solid with a top, a bottom, an outer rim, for doughnuts an inner rim, and two walls,
	/// seen from the view's rotation and perspective. Broken-out slices are moved away from the
	/// center. Faces turned away from the eye are left out and the others are given back in the
	/// order they are painted in.
	/// </summary>
	public class PieChart3D
	{
		private class Slice
		{
			public double Value;
			public Color Surface;
			public Color Outline;
			public bool Explode;
			public int Ring;
			public int Row;
			public int Column;
			public string Label;
			public NumericDataPoint Point;
			public NumericSeries Series;
			public Hashtable Tags;
		}

		private const double HoleRadius = 0.5;
		private const double Step = Math.PI / 90;
		private const float LabelGap = 18;

		private PieType pieType;
		private RectangleF bounds;
		private Projection3D projection;
		private int ringCount;
		private double height;
		private float edgeSize;
		private double breakDistance;
		private bool initialized;
		private bool outline;

		private ArrayList slices = new ArrayList();
		private ArrayList fillPrimitives = new ArrayList();
		private ArrayList outlinePrimitives = new ArrayList();

		/// <summary>Labels of the slices whose anchor lies in the upper half of the pie.</summary>
		public ArrayList labelsTop = new ArrayList();

		/// <summary>Labels of the slices whose anchor lies in the lower half of the pie.</summary>
		public ArrayList labelsBottom = new ArrayList();

		/// <param name="rotX">Tilt in radians; PI/2 shows the pie edge on, PI from straight above.</param>
		/// <param name="rotY">Turn of the pie about its axis in radians; PI/2 starts the first slice at the back.</param>
		/// <param name="thickness">Height of the pie in percent of its radius.</param>
		/// <param name="edgeSize">Width in pixels of the outlines.</param>
		/// <param name="breakDistancePercentage">How far broken-out slices move, in percent of the radius.</param>
		/// <param name="initialized">Whether the geometry counts as built already.</param>
		/// <param name="outline">Whether outline primitives are made.</param>
		public PieChart3D(PieType pieType, RectangleF bounds, float rotX, float rotY, float rotZ, int perspective, int ringCount,
			float thickness, float edgeSize, int breakDistancePercentage, bool initialized, bool outline)
		{
			this.pieType = pieType;
			this.bounds = bounds;
			this.projection = new Projection3D(rotX - Math.PI / 2, rotY, rotZ, perspective);
			this.ringCount = Math.Max(1, ringCount);
			this.height = thickness / 100.0;
			this.edgeSize = edgeSize;
			this.breakDistance = breakDistancePercentage / 100.0;
			this.initialized = initialized;
			this.outline = outline;
		}

		/// <summary>
		/// Adds a slice to a ring (0 is the innermost); slices follow each other clockwise in
		/// the order they are added. The Others slice gets a point of its own, labelled othersText,
		/// and is tagged with the values it groups (othersList, boxed doubles).
		/// </summary>
		public void AddSlice(double value, Color surface, Color outline, bool explode, int ring, int row, int column, string label,
			NumericDataPoint point, NumericSeries series, bool isOthers, string othersText, ArrayList othersList = null)
		{
			Slice slice = new Slice();
			slice.Value = value;
			slice.Surface = surface;
			slice.Outline = outline;
			slice.Explode = explode;
			slice.Ring = ring;
			slice.Row = row;
			slice.Column = column;
			slice.Label = isOthers ? othersText : label;
			slice.Point = isOthers ? new NumericDataPoint(value, othersText) : point;
			slice.Series = series;
			if (isOthers)
			{
				slice.Tags = new Hashtable();
				slice.Tags["OthersList"] = othersList;
			}

			this.slices.Add(slice);
			this.initialized = false;
		}

		/// <summary>
		/// Builds the faces and label positions of all slices added.
		/// </summary>
		public void Initialize()
		{
			this.fillPrimitives.Clear();
			this.outlinePrimitives.Clear();
			this.labelsTop.Clear();
			this.labelsBottom.Clear();

			double top = this.height / 2;
			Vector3D eye = this.projection.EyeInModel();
			double front = Math.Atan2(eye.Z, eye.X);
			bool topVisible = this.projection.FacesViewer(this.projection.Rotate(0, top, 0), this.projection.Rotate(0, 1, 0));
			double capY = topVisible ? top : -top;

			List<Face3D> sides = new List<Face3D>();
			List<Face3D> caps = new List<Face3D>();
			List<Vector3D> extent = new List<Vector3D>();
			ArrayList anchors = new ArrayList();

			double[] totals = new double[this.ringCount];
			foreach (Slice slice in this.slices)
				if (slice.Ring >= 0 && slice.Ring < this.ringCount)
					totals[slice.Ring] += slice.Value;

			double[] starts = new double[this.ringCount];

			foreach (Slice slice in this.slices)
			{
				if (slice.Ring < 0 || slice.Ring >= this.ringCount || totals[slice.Ring] <= 0 || slice.Value <= 0)
					continue;

				double r0, r1;
				this.GetRingRadii(slice.Ring, out r0, out r1);

				double sweep = slice.Value / totals[slice.Ring] * 2 * Math.PI;
				double a0 = starts[slice.Ring];
				double a1 = a0 + sweep;
				double mid = (a0 + a1) / 2;
				starts[slice.Ring] = a1;

				double ox = 0, oz = 0;
				if (slice.Explode)
				{
					ox = this.breakDistance * Math.Cos(mid);
					oz = this.breakDistance * Math.Sin(mid);
				}

				Face3D data = new Face3D();
				data.Fill = slice.Surface;
				data.Outline = slice.Outline;
				data.Row = slice.Row;
				data.Column = slice.Column;
				data.Value = slice.Value;
				data.DataPoint = slice.Point;
				data.Series = slice.Series;
				data.Percent = slice.Value / totals[slice.Ring] * 100;
				data.Ring = slice.Ring;
				data.Tags = slice.Tags;

				// the cap turned toward the eye
				List<Vector3D> cap = new List<Vector3D>();
				this.AddArc(cap, r1, a0, a1, capY, ox, oz);
				if (r0 > 0)
					this.AddArc(cap, r0, a1, a0, capY, ox, oz);
				else
					cap.Add(this.projection.Rotate(ox, capY, oz));
				caps.Add(this.NewFace(data, cap.ToArray(), this.projection.Rotate(0, topVisible ? 1 : -1, 0), 0));
				extent.AddRange(cap);

				// rims and walls
				this.AddRim(sides, data, r1, a0, a1, 1, ox, oz, front);
				if (r0 > 0)
					this.AddRim(sides, data, r0, a0, a1, -1, ox, oz, front);

				if (sweep < 2 * Math.PI - 1e-9)
				{
					this.AddWall(sides, data, r0, r1, a0, new Vector3D(Math.Sin(a0), 0, -Math.Cos(a0)), ox, oz, front);
					this.AddWall(sides, data, r0, r1, a1, new Vector3D(-Math.Sin(a1), 0, Math.Cos(a1)), ox, oz, front);
				}

				List<Vector3D> lower = new List<Vector3D>();
				this.AddArc(lower, r1, a0, a1, -capY, ox, oz);
				extent.AddRange(lower);

				// the label's leader line runs from the slice to a point beyond the outer ring
				Vector3D anchor = this.projection.Rotate(Math.Cos(mid) * (r0 + (r1 - r0) * 0.8) + ox, capY, Math.Sin(mid) * (r0 + (r1 - r0) * 0.8) + oz);
				Vector3D axis = this.projection.Rotate(Math.Cos(mid) * (1.2 + this.breakDistance), capY, Math.Sin(mid) * (1.2 + this.breakDistance));
				extent.Add(axis);
				anchors.Add(new object[] { anchor, axis, slice, data.Percent });
			}

			// back half first, outer rings before inner ones; then the front half, inner rings
			// first; within a ring the faces farthest from the front first; the caps last
			sides.Sort(delegate(Face3D a, Face3D b)
			{
				if (a.Half != b.Half)
					return a.Half.CompareTo(b.Half);
				if (a.Ring != b.Ring)
					return a.Half == 0 ? b.Ring.CompareTo(a.Ring) : a.Ring.CompareTo(b.Ring);
				return b.Key.CompareTo(a.Key);
			});
			sides.AddRange(caps);

			this.projection.Fit(extent, this.bounds, new PointF(this.bounds.X + this.bounds.Width / 2, this.bounds.Y + this.bounds.Height / 2));
			this.projection.CreatePrimitives(sides, true, this.outline ? Math.Max(1, this.edgeSize) : 0, this.fillPrimitives, this.outlinePrimitives);

			PointF center = this.projection.ToScreen(this.projection.Rotate(0, capY, 0));
			foreach (object[] item in anchors)
			{
				Slice slice = (Slice)item[2];
				PointF labelPosition = this.projection.ToScreen((Vector3D)item[0]);
				PointF axisPosition = this.projection.ToScreen((Vector3D)item[1]);
				Label3DPosition label = new Label3DPosition(labelPosition, axisPosition, slice.Surface, slice.Value, slice.Label, (double)item[3]);

				if (labelPosition.Y < center.Y)
					this.labelsTop.Add(label);
				else
					this.labelsBottom.Add(label);
			}

			ArrayList all = new ArrayList(this.labelsTop);
			all.AddRange(this.labelsBottom);
			Projection3D.SpreadLabels(all, LabelGap);

			this.initialized = true;
		}

		/// <summary>
		/// The filled faces, in painting order.
		/// </summary>
		public ArrayList GetFillPrimitives()
		{
			if (!this.initialized)
				this.Initialize();

			return this.fillPrimitives;
		}

		/// <summary>
		/// The outlines of the filled faces, in the same order; empty without outlines.
		/// </summary>
		public ArrayList GetOutlinePrimitives()
		{
			if (!this.initialized)
				this.Initialize();

			return this.outlinePrimitives;
		}

		private void GetRingRadii(int ring, out double r0, out double r1)
		{
			double hole = (this.pieType == PieType.Doughnut || this.pieType == PieType.ConcentricDoughnut) ? HoleRadius : 0;
			int rings = (this.pieType == PieType.ConcentricPie || this.pieType == PieType.ConcentricDoughnut) ? this.ringCount : 1;
			double width = (1 - hole) / rings;

			r0 = hole + width * Math.Min(ring, rings - 1);
			r1 = r0 + width;
		}

		private void AddArc(List<Vector3D> points, double r, double from, double to, double y, double ox, double oz)
		{
			int count = Math.Max(1, (int)Math.Ceiling(Math.Abs(to - from) / Step));
			for (int i = 0; i <= count; i++)
			{
				double a = from + (to - from) * i / count;
				points.Add(this.projection.Rotate(r * Math.Cos(a) + ox, y, r * Math.Sin(a) + oz));
			}
		}

		private Face3D NewFace(Face3D data, Vector3D[] points, Vector3D normal, double angle)
		{
			Face3D face = new Face3D();
			face.Points = points;
			face.Fill = Projection3D.Shade(data.Fill, normal);
			face.Outline = data.Outline;
			face.Row = data.Row;
			face.Column = data.Column;
			face.Value = data.Value;
			face.DataPoint = data.DataPoint;
			face.Series = data.Series;
			face.Percent = data.Percent;
			face.Ring = data.Ring;
			face.Tags = data.Tags;
			face.Key = angle;
			face.Half = angle < Math.PI / 2 ? 1 : 0;
			return face;
		}

		private static double AngleFrom(double angle, double front)
		{
			double d = Math.IEEERemainder(angle - front, 2 * Math.PI);
			return Math.Abs(d);
		}

		/// <summary>
		/// Adds the parts of a rim (side 1 outer, -1 inner) between two angles that are turned
		/// toward the eye.
		/// </summary>
		private void AddRim(List<Face3D> faces, Face3D data, double r, double a0, double a1, double side, double ox, double oz, double front)
		{
			double top = this.height / 2;
			Func<double, bool> facing = delegate(double a)
			{
				Vector3D p = this.projection.Rotate(r * Math.Cos(a) + ox, 0, r * Math.Sin(a) + oz);
				Vector3D n = this.projection.Rotate(side * Math.Cos(a), 0, side * Math.Sin(a));
				return this.projection.FacesViewer(p, n);
			};

			foreach (List<double> run in Projection3D.FacingRuns(facing, a0, a1, Step, a1 - a0 >= 2 * Math.PI - 1e-9))
			{
				if (run.Count < 2)
					continue;

				List<Vector3D> points = new List<Vector3D>();
				double key = Math.PI;
				foreach (double angle in run)
				{
					points.Add(this.projection.Rotate(r * Math.Cos(angle) + ox, top, r * Math.Sin(angle) + oz));
					key = Math.Min(key, AngleFrom(angle, front));
				}
				for (int j = run.Count - 1; j >= 0; j--)
					points.Add(this.projection.Rotate(r * Math.Cos(run[j]) + ox, -top, r * Math.Sin(run[j]) + oz));

				double middle = run[run.Count / 2];
				Face3D face = this.NewFace(data, points.ToArray(), this.projection.Rotate(side * Math.Cos(middle), 0, side * Math.Sin(middle)), key);
				face.Half = AngleFrom(middle, front) < Math.PI / 2 ? 1 : 0;
				faces.Add(face);
			}
		}

		private void AddWall(List<Face3D> faces, Face3D data, double r0, double r1, double a, Vector3D normal, double ox, double oz, double front)
		{
			double top = this.height / 2;
			double c = Math.Cos(a), s = Math.Sin(a);
			Vector3D[] points = new Vector3D[]
			{
				this.projection.Rotate(r0 * c + ox, top, r0 * s + oz),
				this.projection.Rotate(r1 * c + ox, top, r1 * s + oz),
				this.projection.Rotate(r1 * c + ox, -top, r1 * s + oz),
				this.projection.Rotate(r0 * c + ox, -top, r0 * s + oz)
			};
			Vector3D n = this.projection.Rotate(normal.X, normal.Y, normal.Z);

			if (this.projection.FacesViewer(points[1], n))
				faces.Add(this.NewFace(data, points, n, AngleFrom(a, front)));
		}
	}
}
