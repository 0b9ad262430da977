using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Core.Layers
{
	/// <summary>
	/// The geometry of a 3D funnel, pyramid or cone: one solid, round (square for a pyramid),
	/// narrowing from its wide end to its narrow end, cut into one part per value, the first
	/// part at the wide end. The appearance's Axis says what the values size: the height of
	/// each part (HeightAndRadius) or its volume (HeightWithSlopeConstant); Spacing pulls the
	/// parts apart; a funnel appearance gives the radii of the two ends (RadiusMax, RadiusMin)
	/// and, with Flat, makes the last part a straight neck. Pyramids and cones run from the full
	/// width to a point.
	/// </summary>
	public class FunnelChart3D
	{
		private class Part
		{
			public double Value;
			public Color Top;
			public Color Bottom;
			public int Row;
			public int Column;
			public NumericDataPoint Point;
			public NumericSeries Series;
			public double Percent;
			public string Label;
			public Vector3D[] Middle;
		}

		private const double Step = Math.PI / 90;
		private const float LabelGap = 18;

		private RectangleF baseBounds;
		private Projection3D projection;
		private Hierarchical3DAppearance appearance;

		private ArrayList parts = new ArrayList();
		private List<Face3D> faces = new List<Face3D>();
		private List<Vector3D> extent = new List<Vector3D>();
		private ArrayList fillPrimitives = new ArrayList();
		private ArrayList outlinePrimitives = new ArrayList();
		private ArrayList labels = new ArrayList();

		/// <param name="baseBounds">The square the solid is drawn in.</param>
		/// <param name="rotX">Tilt in radians; 0 shows the solid from the side, wide end up.</param>
		/// <param name="rotY">Turn of the solid about its own axis in radians.</param>
		public FunnelChart3D(RectangleF baseBounds, float rotX, float rotY, float rotZ, int perspective, Hierarchical3DAppearance appearance)
		{
			this.baseBounds = baseBounds;
			this.projection = new Projection3D(rotX, rotY, rotZ, perspective);
			this.appearance = appearance;
		}

		/// <summary>
		/// Label positions of the parts (after GetFillPrimitives).
		/// </summary>
		public ArrayList Labels
		{
			get { return this.labels; }
		}

		/// <summary>
		/// Adds the next part; the first part added is at the wide end.
		/// </summary>
		public void AddPartInfo(double value, Color topColor, Color bottomColor, int row, int column, NumericDataPoint point, NumericSeries series, double percent, string label)
		{
			Part part = new Part();
			part.Value = Math.Max(0, value);
			part.Top = topColor;
			part.Bottom = bottomColor;
			part.Row = row;
			part.Column = column;
			part.Point = point;
			part.Series = series;
			part.Percent = percent;
			part.Label = label;

			this.parts.Add(part);
		}

		/// <summary>
		/// Cuts the solid into the parts added and builds their faces, farthest part first.
		/// </summary>
		public void Initialize()
		{
			this.faces.Clear();
			this.extent.Clear();

			int n = this.parts.Count;
			double total = 0;
			foreach (Part part in this.parts)
				total += part.Value;

			if (n == 0 || total <= 0)
				return;

			Funnel3DAppearance funnel = this.appearance as Funnel3DAppearance;
			bool square = this.appearance is Pyramid3DAppearance;
			double rWide = funnel != null ? funnel.RadiusMax * 2 : 1;
			double rNarrow = funnel != null ? funnel.RadiusMin * 2 : 0;

			// the solid runs from y = 1 (wide end) to y = -1; the gaps are cut out of it
			double gapTotal = n > 1 ? this.appearance.Spacing : 0;
			double gap = n > 1 ? gapTotal / (n - 1) : 0;
			double length = 2 - gapTotal;
			double neck = (funnel != null && funnel.Flat && n > 1) ? length * (1 - ((Part)this.parts[n - 1]).Value / total) : length;
			Func<double, double> radius = delegate(double s)
			{
				return s >= neck ? rNarrow : rWide + (rNarrow - rWide) * s / neck;
			};

			double[] cuts = new double[n + 1];
			double sum = 0;
			if (this.appearance.Axis == HierarchicalChartAxis.HeightWithSlopeConstant)
			{
				// the volume of each part follows its value
				const int steps = 1000;
				double[] volume = new double[steps + 1];
				for (int i = 1; i <= steps; i++)
				{
					double r = radius(length * (i - 0.5) / steps);
					volume[i] = volume[i - 1] + r * r;
				}

				int at = 0;
				for (int k = 1; k < n; k++)
				{
					sum += ((Part)this.parts[k - 1]).Value;
					double wanted = volume[steps] * sum / total;
					while (at < steps && volume[at + 1] < wanted)
						at++;
					double within = volume[at + 1] > volume[at] ? (wanted - volume[at]) / (volume[at + 1] - volume[at]) : 0;
					cuts[k] = length * (at + Math.Min(1, within)) / steps;
				}
			}
			else
			{
				// the height of each part follows its value
				for (int k = 1; k < n; k++)
				{
					sum += ((Part)this.parts[k - 1]).Value;
					cuts[k] = length * sum / total;
				}
			}
			cuts[n] = length;

			Vector3D eye = this.projection.EyeInModel();
			List<KeyValuePair<double, List<Face3D>>> order = new List<KeyValuePair<double, List<Face3D>>>();

			for (int k = 0; k < n; k++)
			{
				Part part = (Part)this.parts[k];
				double yTop = 1 - cuts[k] - k * gap;
				double yBottom = 1 - cuts[k + 1] - k * gap;
				double rTop = radius(cuts[k]);
				double rBottom = radius(cuts[k + 1]);
				double yMiddle = (yTop + yBottom) / 2;

				// a part reaching into the neck is drawn as a sloped and a straight piece
				List<double> pieces = new List<double>();
				pieces.Add(cuts[k]);
				if (neck > cuts[k] && neck < cuts[k + 1])
					pieces.Add(neck);
				pieces.Add(cuts[k + 1]);

				for (int j = 0; j + 1 < pieces.Count; j++)
				{
					double y0 = 1 - pieces[j] - k * gap;
					double y1 = 1 - pieces[j + 1] - k * gap;
					double r0 = radius(pieces[j]);
					double r1 = radius(pieces[j + 1]);

					List<Face3D> pieceFaces = new List<Face3D>();
					if (square)
						this.AddSquareSides(pieceFaces, part, y0, y1, r0, r1);
					else
						this.AddRoundSide(pieceFaces, part, y0, y1, r0, r1);

					if (j == 0)
						this.AddCap(pieceFaces, part, yTop, rTop, 1, square);
					if (j == pieces.Count - 2)
						this.AddCap(pieceFaces, part, yBottom, rBottom, -1, square);

					// the pieces are stacked along the axis: the one farthest from the eye goes first
					double y = (y0 + y1) / 2;
					double key = this.projection.IsParallel ? y * eye.Y : -Math.Abs(y - eye.Y);
					order.Add(new KeyValuePair<double, List<Face3D>>(key, pieceFaces));
				}

				part.Middle = new Vector3D[90];
				for (int i = 0; i < part.Middle.Length; i++)
				{
					double a = 2 * Math.PI * i / part.Middle.Length;
					double r = radius((cuts[k] + cuts[k + 1]) / 2);
					double f = square ? 1 / Math.Max(Math.Abs(Math.Cos(a)), Math.Abs(Math.Sin(a))) : 1;
					part.Middle[i] = this.projection.Rotate(r * f * Math.Cos(a), yMiddle, r * f * Math.Sin(a));
				}
			}

			order.Sort(delegate(KeyValuePair<double, List<Face3D>> a, KeyValuePair<double, List<Face3D>> b) { return a.Key.CompareTo(b.Key); });
			foreach (KeyValuePair<double, List<Face3D>> item in order)
				this.faces.AddRange(item.Value);
		}

		/// <summary>
		/// The filled faces in painting order, fitted into the base bounds around center; also
		/// places the labels to the right of the solid.
		/// </summary>
		public ArrayList GetFillPrimitives(PointF center)
		{
			this.fillPrimitives.Clear();
			this.outlinePrimitives.Clear();
			this.labels.Clear();

			this.projection.Fit(this.extent, this.baseBounds, center);
			this.projection.CreatePrimitives(this.faces, false, 1, this.fillPrimitives, this.outlinePrimitives);

			float right = float.MinValue;
			foreach (Vector3D v in this.extent)
				right = Math.Max(right, this.projection.ToScreen(v).X);

			foreach (Part part in this.parts)
			{
				if (part.Middle == null)
					continue;

				PointF anchor = this.projection.ToScreen(part.Middle[0]);
				foreach (Vector3D v in part.Middle)
				{
					PointF p = this.projection.ToScreen(v);
					if (p.X > anchor.X)
						anchor = p;
				}

				this.labels.Add(new Label3DPosition(anchor, new PointF(right + 20, anchor.Y), part.Top, part.Value, part.Label, part.Percent));
			}
			Projection3D.SpreadLabels(this.labels, LabelGap);

			return this.fillPrimitives;
		}

		/// <summary>
		/// The outlines of the filled faces, in the same order.
		/// </summary>
		public ArrayList GetOutlinePrimitives()
		{
			return this.outlinePrimitives;
		}

		private void AddFace(List<Face3D> faces, Part part, Vector3D[] points, Vector3D normal)
		{
			Face3D face = new Face3D();
			face.Points = points;
			face.Fill = Projection3D.Shade(part.Top, normal);
			face.Outline = part.Bottom;
			face.Row = part.Row;
			face.Column = part.Column;
			face.Value = part.Value;
			face.DataPoint = part.Point;
			face.Series = part.Series;
			face.Percent = part.Percent;

			faces.Add(face);
			this.extent.AddRange(points);
		}

		private void AddCap(List<Face3D> faces, Part part, double y, double r, double side, bool square)
		{
			if (r <= 1e-9)
				return;

			List<Vector3D> points = new List<Vector3D>();
			int count = square ? 4 : 90;
			for (int i = 0; i < count; i++)
			{
				double a = square ? Math.PI / 4 + i * Math.PI / 2 : 2 * Math.PI * i / count;
				double f = square ? Math.Sqrt(2) : 1;
				points.Add(this.projection.Rotate(r * f * Math.Cos(a), y, r * f * Math.Sin(a)));
			}

			Vector3D normal = this.projection.Rotate(0, side, 0);
			if (this.projection.FacesViewer(points[0], normal))
				this.AddFace(faces, part, points.ToArray(), normal);
			else
				this.extent.AddRange(points);
		}

		private void AddRoundSide(List<Face3D> faces, Part part, double yTop, double yBottom, double rTop, double rBottom)
		{
			double dy = yBottom - yTop;
			double dr = rBottom - rTop;
			double yMiddle = (yTop + yBottom) / 2;
			double rMiddle = (rTop + rBottom) / 2;
			Func<double, Vector3D> normal = delegate(double a)
			{
				return this.projection.Rotate(-dy * Math.Cos(a), dr, -dy * Math.Sin(a));
			};
			Func<double, bool> facing = delegate(double a)
			{
				return this.projection.FacesViewer(this.projection.Rotate(rMiddle * Math.Cos(a), yMiddle, rMiddle * Math.Sin(a)), normal(a));
			};

			foreach (List<double> run in Projection3D.FacingRuns(facing, 0, 2 * Math.PI, Step, true))
			{
				if (run.Count < 2)
					continue;

				List<Vector3D> points = new List<Vector3D>();
				foreach (double a in run)
					points.Add(this.projection.Rotate(rTop * Math.Cos(a), yTop, rTop * Math.Sin(a)));
				for (int j = run.Count - 1; j >= 0; j--)
					points.Add(this.projection.Rotate(rBottom * Math.Cos(run[j]), yBottom, rBottom * Math.Sin(run[j])));

				this.AddFace(faces, part, points.ToArray(), normal(run[run.Count / 2]));
			}
		}

		private void AddSquareSides(List<Face3D> faces, Part part, double yTop, double yBottom, double rTop, double rBottom)
		{
			double f = Math.Sqrt(2);
			for (int i = 0; i < 4; i++)
			{
				double a = Math.PI / 4 + i * Math.PI / 2;
				double b = a + Math.PI / 2;
				Vector3D[] points = new Vector3D[]
				{
					this.projection.Rotate(rTop * f * Math.Cos(a), yTop, rTop * f * Math.Sin(a)),
					this.projection.Rotate(rTop * f * Math.Cos(b), yTop, rTop * f * Math.Sin(b)),
					this.projection.Rotate(rBottom * f * Math.Cos(b), yBottom, rBottom * f * Math.Sin(b)),
					this.projection.Rotate(rBottom * f * Math.Cos(a), yBottom, rBottom * f * Math.Sin(a))
				};

				// the outward normal of the side facing the direction between the two corners
				double c = (a + b) / 2;
				Vector3D normal = this.projection.Rotate(-(yBottom - yTop) * Math.Cos(c), (rBottom - rTop) * f * Math.Cos(Math.PI / 4), -(yBottom - yTop) * Math.Sin(c));

				if (this.projection.FacesViewer(points[0], normal) || this.projection.FacesViewer(points[3], normal))
					this.AddFace(faces, part, points, normal);
				else
					this.extent.AddRange(points);
			}
		}
	}
}
