/*
 * Drives bound charts under the mouse and checks where their tooltips appear. MouseChart raises
 * mouse moves directly and paints into a bitmap, collecting the strings of the Text primitives
 * drawn, so a tooltip drawn inside the chart shows up in that list. A tooltip window shows up
 * instead as a second visible control on the form, found by Window. PointOn searches the scene for
 * a pixel whose topmost hit-testable primitive is the wanted item, and the tests move there, then
 * to a corner, and inspect both outcomes.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using Infragistics.UltraChart.Core.Primitives;
using Infragistics.UltraChart.Shared.Styles;
using Infragistics.Win.UltraWinChart;
using Xunit;

public class TooltipTests
{
	/// <summary>A chart the tests move the mouse over and paint, noting the texts drawn.</summary>
	private class MouseChart : UltraChart
	{
		public void MoveMouse(Point p)
		{
			this.OnMouseMove(new MouseEventArgs(MouseButtons.None, 0, p.X, p.Y, 0));
		}

		public List<string> PaintTexts()
		{
			List<string> texts = new List<string>();
			// Every call subscribes another handler with its own list, so the returned list
			// gathers only the texts drawn from this call on.
			this.ChartDrawItem += (s, e) => { if (e.Primitive is Text) texts.Add(((Text)e.Primitive).GetTextString()); };
			using (Bitmap bitmap = new Bitmap(this.Width, this.Height))
			using (Graphics g = Graphics.FromImage(bitmap))
				this.OnPaint(new PaintEventArgs(g, this.ClientRectangle));
			return texts;
		}
	}

	private static MouseChart Chart(ChartType type, Form form, params double[] values)
	{
		DataTable table = new DataTable();
		table.Columns.Add("Year", typeof(string));
		table.Columns.Add("Sales", typeof(double));
		for (int i = 0; i < values.Length; i++)
			table.Rows.Add("Item " + i, values[i]);
		MouseChart chart = new MouseChart();
		chart.Size = new Size(400, 300);
		chart.ChartType = type;
		chart.Data.DataSource = table;
		chart.Data.DataBind();
		form.Controls.Add(chart);
		form.Show();
		// The chart is shown and painted once before any test reads its scene.
		chart.PaintTexts();
		return chart;
	}

	/// <summary>A point where the topmost hit-testable primitive is a data item of the type and row.</summary>
	private static Point PointOn(UltraChart chart, Type type, int row)
	{
		List<Primitive> scene = new List<Primitive>();
		// The scene is copied into a list for FindLast, so the last matching primitive counts as
		// the topmost.
		foreach (Primitive p in chart.Scene)
			scene.Add(p);
		// A 3-pixel grid scanned row by row keeps the search short; the first matching point wins,
		// and the method throws if none matches.
		for (int y = 0; y < chart.Height; y += 3)
			for (int x = 0; x < chart.Width; x += 3)
			{
				Primitive top = scene.FindLast(p => (p.Caps & PCaps.HitTest) != 0 && p.HitTest(new Point(x, y)));
				if (top != null && type.IsInstanceOfType(top) && top.Row == row)
					return new Point(x, y);
			}
		throw new InvalidOperationException("no such item");
	}

	/// <summary>The tooltip window: the visible control besides the chart.</summary>
	private static Control Window(Form form, UltraChart chart)
	{
		foreach (Control c in form.Controls)
			if (c != chart && c.Visible)
				return c;
		return null;
	}

	[Fact]
	public void TheColumnUnderTheMouseShowsItsValueOnTheChart()
	{
		using (Form form = new Form())
		{
			MouseChart chart = Chart(ChartType.ColumnChart, form, 10, 20, 40);
			chart.Tooltips.UseControl = false;
			chart.Tooltips.FormatString = "<SERIES_LABEL> <ITEM_LABEL>: <DATA_VALUE:0.0>";
			// With UseControl false the tooltip is drawn as chart text, so no window is expected.
			Assert.DoesNotContain("Item 1 Sales: 20.0", chart.PaintTexts());

			chart.MoveMouse(PointOn(chart, typeof(Box), 1));
			Assert.Contains("Item 1 Sales: 20.0", chart.PaintTexts());
			Assert.Null(Window(form, chart));

			// The test treats (2, 2) as a point off every item, so the tooltip text must go.
			chart.MoveMouse(new Point(2, 2));
			Assert.DoesNotContain("Item 1 Sales: 20.0", chart.PaintTexts());
		}
	}

	[Fact]
	public void ThePieSliceUnderTheMouseShowsItsShareInATooltipWindow()
	{
		using (Form form = new Form())
		{
			MouseChart chart = Chart(ChartType.PieChart3D, form, 30, 50, 20);
			chart.Tooltips.FormatString = "<SERIES_LABEL>: <DATA_VALUE:0> (<PERCENT_VALUE:0>%)";

			Point p = PointOn(chart, typeof(Wedge), 1);
			chart.MoveMouse(p);
			Control window = Window(form, chart);
			Assert.NotNull(window);
			// Values 30, 50 and 20 sum to 100, so row 1 is 50%.
			Assert.Equal("Item 1: 50 (50%)", window.Text);
			// Either the window's left edge or its top edge must sit at or past the pointer, in
			// form coordinates.
			Assert.True(window.Left > chart.Left + p.X - 1 || window.Top > chart.Top + p.Y - 1);

			chart.MoveMouse(new Point(2, 2));
			Assert.Null(Window(form, chart));
		}
	}

	[Fact]
	public void TheDoughnutSliceUnderTheMouseShowsItsOwnShare()
	{
		using (Form form = new Form())
		{
			MouseChart chart = Chart(ChartType.DoughnutChart3D, form, 30, 50, 20);
			chart.Tooltips.FormatString = "<SERIES_LABEL>: <PERCENT_VALUE:0>%";

			chart.MoveMouse(PointOn(chart, typeof(Wedge), 0));
			Assert.Equal("Item 0: 30%", Window(form, chart).Text);
		}
	}

	[Theory]
	[InlineData(ChartType.PieChart3D, 3)]
	[InlineData(ChartType.DoughnutChart3D, 3)]
	[InlineData(ChartType.FunnelChart3D, 4)]
	public void TheOthersItemListsTheValuesItGroups(ChartType type, int othersRow)
	{
		using (Form form = new Form())
		{
			// Values 60, 30, 2 and 1 sum to 93; the two smallest form Others, and 3 of 93 is 3.2%,
			// printed as 3 with format 0.
			MouseChart chart = Chart(type, form, 60, 30, 2, 1);
			chart.Tooltips.FormatString = "<SERIES_LABEL>: <DATA_VALUE:0> (<PERCENT_VALUE:0>%)";

			chart.MoveMouse(PointOn(chart, typeof(Path), othersRow));
			Assert.Equal("Others: 2, 1 (3%)", Window(form, chart).Text);
		}
	}

	[Fact]
	public void DisplayNeverShowsNoTooltip()
	{
		using (Form form = new Form())
		{
			MouseChart chart = Chart(ChartType.ColumnChart, form, 10, 20, 40);
			chart.Tooltips.FormatString = "<DATA_VALUE:0.0>";
			chart.Tooltips.Display = TooltipDisplay.Never;
			Point p = PointOn(chart, typeof(Box), 2);

			chart.MoveMouse(p);
			Assert.Null(Window(form, chart));
			// Display Never must hide the tooltip both as a window and, after the switch, as chart
			// text.
			chart.Tooltips.UseControl = false;
			chart.MoveMouse(p);
			Assert.DoesNotContain("40.0", chart.PaintTexts());
		}
	}
}
