/*
 * Renders 3D pie, doughnut, funnel, pyramid and cone charts from small tables and checks the drawn
 * scene. The tests cover slice percentages and labels, the Others group for small values,
 * broken-out slices, concentric rings, the doughnut's hole, and the top-to-bottom order of funnel,
 * pyramid and cone parts under each sort. The helpers group the scene's Path primitives by row,
 * take their bounds and outline points, and find the pie's center geometrically. This way the
 * assertions check placement without fixing exact pixel coordinates.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using Infragistics.UltraChart.Core;
using Infragistics.UltraChart.Core.Layers;
using Infragistics.UltraChart.Core.Primitives;
using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Shared.Styles;
using Infragistics.Win.UltraWinChart;
using Xunit;

public class Chart3DTests
{
	/// <summary>
	/// Builds one string name column followed by `columns` numeric columns and fills the rows from
	/// the values in row-major order. For example, Table(2, 10, 30, 30, 10) gives Item 0 = (10, 30)
	/// and Item 1 = (30, 10). Values left over after the last whole row are dropped by the integer
	/// division.
	/// </summary>
	private static DataTable Table(int columns, params double[] values)
	{
		DataTable table = new DataTable();
		table.Columns.Add("Name", typeof(string));
		for (int c = 0; c < columns; c++)
			table.Columns.Add("Value " + c, typeof(double));
		for (int r = 0; r < values.Length / columns; r++)
		{
			object[] row = new object[columns + 1];
			row[0] = "Item " + r;
			for (int c = 0; c < columns; c++)
				row[c + 1] = values[r * columns + c];
			table.Rows.Add(row);
		}
		return table;
	}

	private static UltraChart Chart(ChartType type, DataTable table)
	{
		UltraChart chart = new UltraChart();
		chart.Size = new Size(600, 400);
		chart.ChartType = type;
		chart.Data.DataSource = table;
		chart.Data.DataBind();
		return chart;
	}

	private static T Appearance<T>(UltraChart chart, ChartAppearanceTypes type) where T : ChartAppearance
	{
		// Fetches the appearance through the IChartComponent interface and casts it; a T that does
		// not match the appearance type throws InvalidCastException.
		return (T)((IChartComponent)chart).GetChartAppearance(type);
	}

	/// <summary>The filled faces drawn for each data item, by row (and ring).</summary>
	private static Dictionary<int, List<Path>> Items(UltraChart chart, int ring)
	{
		// Primitives with a negative row are skipped. A ring of -1 keeps every column, while a
		// ring of 0 or more keeps only that column, which is one ring of a concentric pie.
		Dictionary<int, List<Path>> items = new Dictionary<int, List<Path>>();
		foreach (Primitive p in chart.Scene)
		{
			if (p is Path && p.Row >= 0 && (ring < 0 || p.Column == ring))
			{
				if (!items.ContainsKey(p.Row))
					items[p.Row] = new List<Path>();
				items[p.Row].Add((Path)p);
			}
		}
		return items;
	}

	private static RectangleF Bounds(List<Path> faces)
	{
		// Starts from the first face, so an empty list throws; the loop then unions in every face.
		RectangleF bounds = faces[0].GraphicsPath.GetBounds();
		foreach (Path face in faces)
			bounds = RectangleF.Union(bounds, face.GraphicsPath.GetBounds());
		return bounds;
	}

	private static PointF Center(RectangleF r)
	{
		return new PointF(r.X + r.Width / 2, r.Y + r.Height / 2);
	}

	private static double Distance(PointF a, PointF b)
	{
		return Math.Sqrt((a.X - b.X) * (a.X - b.X) + (a.Y - b.Y) * (a.Y - b.Y));
	}

	private static bool HasText(UltraChart chart, string text)
	{
		foreach (Primitive p in chart.Scene)
			if (p is Text && ((Text)p).GetTextString() == text)
				return true;
		return false;
	}

	/// <summary>The closest distance between a point and the outlines of an item's faces.</summary>
	private static double Nearest(List<Path> faces, PointF point)
	{
		// Measures only to the vertices of each outline, not to the segments between them.
		double nearest = double.MaxValue;
		foreach (Path face in faces)
			foreach (PointF p in face.GraphicsPath.PathPoints)
				nearest = Math.Min(nearest, Distance(p, point));
		return nearest;
	}

	/// <summary>The center of a pie: where two opposite slices that stay in place meet.</summary>
	private static PointF PieCenter(Dictionary<int, List<Path>> slices, int a, int b)
	{
		// Keeps a vertex of slice a that lies within half a pixel of slice b; two opposite slices
		// meet only at the center. If several vertices match, the last one wins, and if none does,
		// PointF.Empty is returned.
		PointF center = PointF.Empty;
		foreach (Path face in slices[a])
			foreach (PointF p in face.GraphicsPath.PathPoints)
				if (Nearest(slices[b], p) < 0.5)
					center = p;
		return center;
	}

	/// <summary>The rows of the parts of a funnel, pyramid or cone, from top to bottom.</summary>
	private static List<int> PartsTopDown(UltraChart chart)
	{
		Dictionary<int, List<Path>> items = Items(chart, -1);
		List<int> rows = new List<int>(items.Keys);
		// Orders rows by the vertical center of their combined bounds; screen Y grows downward, so
		// the first row is the topmost part.
		rows.Sort(delegate(int a, int b) { return Center(Bounds(items[a])).Y.CompareTo(Center(Bounds(items[b])).Y); });
		return rows;
	}

	[Fact]
	public void PieSlicesTakeTheirShareOfTheTotal()
	{
		UltraChart chart = Chart(ChartType.PieChart3D, Table(1, 50, 30, 20));
		Dictionary<int, List<Path>> slices = Items(chart, -1);

		Assert.Equal(3, slices.Count);
		double[] expected = { 50, 30, 20 };
		for (int row = 0; row < 3; row++)
		{
			foreach (Path face in slices[row])
			{
				Assert.IsAssignableFrom<Wedge>(face);
				Assert.Equal(expected[row], face.Percent, 6);
			}
		}
		// The slice label joins the item name with its percentage to two decimals.
		Assert.True(HasText(chart, "Item 0: 50.00%"));
	}

	[Fact]
	public void PieGathersSmallValuesIntoOneOthersSlice()
	{
		// 3% of the total 100 is 3: 2, 1 and 2 go into Others, drawn as the last one's row
		UltraChart chart = Chart(ChartType.PieChart3D, Table(1, 50, 2, 45, 1, 2));
		Dictionary<int, List<Path>> slices = Items(chart, -1);

		Assert.Equal(new int[] { 0, 2, 4 }, new List<int>(new SortedSet<int>(slices.Keys)).ToArray());
		Assert.Equal(5.0, (double)slices[4][0].Value, 6);
		Assert.True(HasText(chart, "Others: 5.00%"));
	}

	[Fact]
	public void PieDrawsANegativeValueByItsSize()
	{
		UltraChart chart = Chart(ChartType.PieChart3D, Table(1, 30, -10, 60));
		Dictionary<int, List<Path>> slices = Items(chart, -1);

		// The -10 is drawn by its size: the magnitudes total 30 + 10 + 60 = 100, so its value and
		// its percent are both 10.
		Assert.Equal(10.0, (double)slices[1][0].Value, 6);
		Assert.Equal(10.0, slices[1][0].Percent, 6);
	}

	[Fact]
	public void AnExplicitlyBrokenSliceMovesAwayFromTheCenter()
	{
		UltraChart chart = Chart(ChartType.PieChart3D, Table(1, 25, 25, 25, 25));
		Appearance<PieChartAppearance>(chart, ChartAppearanceTypes.Pie).BreakSlice(1, true);
		Dictionary<int, List<Path>> slices = Items(chart, -1);
		// Slices 0 and 2 are opposite in an equal four-way pie and stay in place, so their shared
		// vertex is the center. Slice 3 still touches the center, while the broken slice 1 sits
		// more than 5 pixels away from it.
		PointF center = PieCenter(slices, 0, 2);

		Assert.True(Nearest(slices[3], center) < 0.5);
		Assert.True(Nearest(slices[1], center) > 5);
	}

	[Fact]
	public void TheOthersSliceBreaksOutWithBreakOthersSlice()
	{
		// The final 1 is under 3% of the total 100, so it goes into Others on row 4. That slice
		// touches the center until BreakOthersSlice moves it out.
		UltraChart chart = Chart(ChartType.PieChart3D, Table(1, 25, 25, 25, 24, 1));
		Dictionary<int, List<Path>> slices = Items(chart, -1);
		Assert.True(Nearest(slices[4], PieCenter(slices, 0, 2)) < 0.5);

		Appearance<PieChartAppearance>(chart, ChartAppearanceTypes.Pie).BreakOthersSlice = true;
		// Items is read again so the assertion sees the scene drawn under the new setting.
		slices = Items(chart, -1);
		Assert.True(Nearest(slices[4], PieCenter(slices, 0, 2)) > 5);
	}

	[Fact]
	public void AConcentricPieDrawsOneRingPerColumnTheOuterAroundTheInner()
	{
		// Each column becomes a ring. Column 0 sums to 10 + 30 = 40, so Item 0 takes 25% of the
		// inner ring; column 1 sums to 30 + 10 = 40, so Item 0 takes 75% of the outer ring.
		UltraChart chart = Chart(ChartType.PieChart3D, Table(2, 10, 30, 30, 10));
		Appearance<PieChartAppearance>(chart, ChartAppearanceTypes.Pie).Concentric = true;

		Dictionary<int, List<Path>> inner = Items(chart, 0);
		Dictionary<int, List<Path>> outer = Items(chart, 1);
		Assert.Equal(25.0, inner[0][0].Percent, 6);
		Assert.Equal(75.0, outer[0][0].Percent, 6);

		RectangleF innerBounds = RectangleF.Union(Bounds(inner[0]), Bounds(inner[1]));
		RectangleF outerBounds = RectangleF.Union(Bounds(outer[0]), Bounds(outer[1]));
		Assert.True(outerBounds.Contains(innerBounds) && outerBounds.Width > innerBounds.Width + 20);
	}

	[Fact]
	public void ADoughnutHasAHoleInTheMiddle()
	{
		foreach (ChartType type in new ChartType[] { ChartType.PieChart3D, ChartType.DoughnutChart3D })
		{
			UltraChart chart = Chart(type, Table(1, 40, 60));
			Dictionary<int, List<Path>> slices = Items(chart, -1);
			Assert.Equal(40.0, slices[0][0].Percent, 6);

			// The center of the whole figure's bounds is covered by some face in a pie but falls
			// in the empty hole of a doughnut.
			PointF center = Center(RectangleF.Union(Bounds(slices[0]), Bounds(slices[1])));
			bool covered = false;
			foreach (List<Path> faces in slices.Values)
				foreach (Path face in faces)
					covered |= face.GraphicsPath.IsVisible(center);
			Assert.Equal(type == ChartType.PieChart3D, covered);
		}
	}

	[Fact]
	public void FunnelPartsRunFromTheLargestAtTheTopByDefault()
	{
		UltraChart chart = Chart(ChartType.FunnelChart3D, Table(1, 10, 40, 20, 30));

		// By default the largest part is on top: 40, 30, 20 and 10 are rows 1, 3, 2 and 0.
		Assert.Equal(new int[] { 1, 3, 2, 0 }, PartsTopDown(chart).ToArray());
	}

	[Fact]
	public void FunnelPartsFollowAscendingAndUnsortedOrder()
	{
		UltraChart chart = Chart(ChartType.FunnelChart3D, Table(1, 10, 40, 20, 30));
		Funnel3DAppearance funnel = Appearance<Funnel3DAppearance>(chart, ChartAppearanceTypes.Funnel3D);

		// Ascending puts 10 on top, giving rows 0, 2, 3 and 1; None keeps the table's order.
		funnel.Sort = SortStyle.Ascending;
		Assert.Equal(new int[] { 0, 2, 3, 1 }, PartsTopDown(chart).ToArray());

		funnel.Sort = SortStyle.None;
		Assert.Equal(new int[] { 0, 1, 2, 3 }, PartsTopDown(chart).ToArray());
	}

	[Fact]
	public void PyramidAndConeStandOnTheirLargestPart()
	{
		UltraChart pyramid = Chart(ChartType.PyramidChart3D, Table(1, 10, 40, 20, 30));
		// Pyramid and cone put the smallest part on top and the largest at the base, the same
		// order as an ascending funnel.
		Assert.Equal(new int[] { 0, 2, 3, 1 }, PartsTopDown(pyramid).ToArray());

		UltraChart cone = Chart(ChartType.ConeChart3D, Table(1, 10, 40, 20, 30));
		Assert.Equal(new int[] { 0, 2, 3, 1 }, PartsTopDown(cone).ToArray());

		// Descending turns a cone over: the largest part at the point
		Appearance<Cone3DAppearance>(cone, ChartAppearanceTypes.Cone3D).Sort = SortStyle.Descending;
		Assert.Equal(new int[] { 1, 3, 2, 0 }, PartsTopDown(cone).ToArray());
	}

	[Fact]
	public void FunnelGathersSmallValuesIntoAnOthersPartAtTheNarrowEnd()
	{
		// Of 50, 2, 45, 1 and 2, the three small values form Others at the narrow end, so only
		// rows 0 and 2 remain as parts above it.
		UltraChart chart = Chart(ChartType.FunnelChart3D, Table(1, 50, 2, 45, 1, 2));
		List<int> parts = PartsTopDown(chart);

		// Others is drawn as the row after the last one
		Assert.Equal(new int[] { 0, 2, 5 }, parts.ToArray());
		// Others carries the sum 2 + 1 + 2 = 5 and the label Others, and its layer lists the three
		// gathered points in PointsInOthers.
		Path others = Items(chart, -1)[5][0];
		Assert.Equal(5.0, (double)others.Value, 6);
		Assert.Equal("Others", ((NumericDataPoint)others.DataPoint).Label);
		Assert.Equal(3, ((Hierarchical3DLayer)others.Layer).PointsInOthers.Count);
	}

	[Fact]
	public void NegativeDataShowsTheMessageInsteadOfAFunnel()
	{
		// A negative value makes the funnel data invalid, so no part is drawn and the message text
		// is drawn instead; a new Funnel3DLayer is built here only to read that message.
		UltraChart chart = Chart(ChartType.FunnelChart3D, Table(1, 10, -5, 20));

		Assert.Empty(Items(chart, -1));
		string message = new Funnel3DLayer(chart, new ChartCore(chart)).GetDataInvalidMessage();
		Assert.True(HasText(chart, message));
	}
}
