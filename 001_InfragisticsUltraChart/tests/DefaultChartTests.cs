/*
 * Drives the default column chart end to end by binding small DataTables and reading primitives
 * from the chart's scene. The tests check column count, relative heights, the shared baseline,
 * per-column colors and legend swatches, and how UseMinMax and ZeroAligned set the value range.
 * They also cover a single zero-value row with a custom axis format, image export through SaveTo,
 * and the message shown when no column is numeric. Columns returns the data boxes, and HasText
 * searches the Text primitives for an exact string.
 */
using System;
using System.Collections;
using System.Data;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using Infragistics.UltraChart.Core;
using Infragistics.UltraChart.Core.Layers;
using Infragistics.UltraChart.Core.Primitives;
using Infragistics.UltraChart.Shared.Styles;
using Infragistics.Win.UltraWinChart;
using Xunit;

public class DefaultChartTests
{
	/// <summary>
	/// Builds one string label column and one numeric column, with one row per value named Item 0,
	/// Item 1 and so on.
	/// </summary>
	private static DataTable Table(params double[] values)
	{
		DataTable table = new DataTable();
		table.Columns.Add("Year", typeof(string));
		table.Columns.Add("Sales", typeof(double));
		for (int i = 0; i < values.Length; i++)
			table.Rows.Add("Item " + i, values[i]);
		return table;
	}

	private static UltraChart Chart(object dataSource)
	{
		UltraChart chart = new UltraChart();
		chart.Size = new Size(400, 300);
		chart.Data.DataSource = dataSource;
		chart.Data.DataBind();
		return chart;
	}

	/// <summary>The boxes drawn for data items, in row order.</summary>
	private static ArrayList Columns(UltraChart chart)
	{
		// Boxes with a negative row, such as legend swatches, are left out; the tests index the
		// result as if scene order were row order.
		ArrayList boxes = new ArrayList();
		foreach (Primitive p in chart.Scene)
		{
			if (p is Box && p.Row >= 0)
				boxes.Add(p);
		}
		return boxes;
	}

	private static bool HasText(UltraChart chart, string text)
	{
		foreach (Primitive p in chart.Scene)
		{
			if (p is Text && ((Text)p).GetTextString() == text)
				return true;
		}
		return false;
	}

	[Fact]
	public void ThreeItemsGiveThreeColumnsWhoseHeightsFollowTheirValues()
	{
		UltraChart chart = Chart(Table(10, 20, 40));
		ArrayList columns = Columns(chart);

		Assert.Equal(3, columns.Count);
		Box a = (Box)columns[0], b = (Box)columns[1], c = (Box)columns[2];
		Assert.True(a.rect.Height > 10);
		// With zero on the baseline, values 10, 20 and 40 give heights in the ratio 1:2:4; the
		// tolerance of one pixel per unit of the ratio absorbs rounding.
		Assert.InRange(b.rect.Height, 2 * a.rect.Height - 2, 2 * a.rect.Height + 2);
		Assert.InRange(c.rect.Height, 4 * a.rect.Height - 4, 4 * a.rect.Height + 4);
		// Columns stand side by side on one baseline, labelled with their items.
		Assert.True(a.rect.Right <= b.rect.Left && b.rect.Right <= c.rect.Left);
		Assert.Equal(a.rect.Bottom, c.rect.Bottom);
		Assert.True(HasText(chart, "Item 1"));

		// Two rows of two columns: a group's bars differ in color, each takes its column's
		// color in every group, and the legend names the columns with those colors.
		DataTable table = new DataTable();
		table.Columns.Add("Year", typeof(string));
		table.Columns.Add("Sales", typeof(double));
		table.Columns.Add("Costs", typeof(double));
		table.Rows.Add("2005", 10.0, 5.0);
		table.Rows.Add("2006", 20.0, 15.0);
		chart = Chart(table);
		chart.Legend.Visible = true;
		columns = Columns(chart);
		Assert.Equal(4, columns.Count);
		// The two bars in a group differ in fill, and each column keeps its color across groups:
		// boxes 0 and 2 are Sales, and boxes 1 and 3 are Costs.
		Color sales = ((Box)columns[0]).PE.Fill, costs = ((Box)columns[1]).PE.Fill;
		Assert.NotEqual(sales, costs);
		Assert.Equal(sales, ((Box)columns[2]).PE.Fill);
		Assert.Equal(costs, ((Box)columns[3]).PE.Fill);
		Assert.True(HasText(chart, "Sales") && HasText(chart, "Costs"));
		System.Collections.Generic.List<Color> swatches = new System.Collections.Generic.List<Color>();
		foreach (Primitive p in chart.Scene)
		{
			// Boxes with no data row are the legend swatches.
			if (p is Box && p.Row < 0)
				swatches.Add(((Box)p).PE.Fill);
		}
		Assert.Contains(sales, swatches);
		Assert.Contains(costs, swatches);
	}

	[Fact]
	public void TheNoSalesTableOfTheStatFormDraws()
	{
		DataTable table = new DataTable("TextOnChart");
		table.Columns.Add(new DataColumn("Year", typeof(string)));
		table.Columns.Add(new DataColumn("ZeroValue", typeof(double)));
		DataRow row = table.NewRow();
		row["Year"] = "No sales.";
		row["ZeroValue"] = 0;
		table.Rows.Add(row);

		UltraChart chart = new UltraChart();
		chart.Size = new Size(576, 402);
		// With UseMinMax and ZeroAligned on, a single 0 value still gives a drawable range, and
		// the Y format must put 00.00 on the axis.
		chart.Data.UseMinMax = true;
		chart.Data.ZeroAligned = true;
		chart.TitleLeft.Text = "Sales($)";
		chart.TitleLeft.Visible = true;
		chart.Axis.Y.Labels.ItemFormatString = "<DATA_VALUE:00.00>";
		chart.Legend.Visible = false;
		chart.Data.DataSource = table;
		chart.Data.DataBind();

		ArrayList columns = Columns(chart);
		Assert.Single(columns);
		Assert.Equal(0.0, ((Box)columns[0]).Value);
		Assert.True(HasText(chart, "No sales."));
		Assert.True(HasText(chart, "Sales($)"));
		Assert.True(HasText(chart, "00.00"));
	}

	[Fact]
	public void UseMinMaxAndZeroAlignedSetTheValueRange()
	{
		UltraChart chart = Chart(Table(10, 20, 30));

		// From the data's min to its max: the smallest value stands on the baseline.
		chart.Data.UseMinMax = true;
		chart.Data.ZeroAligned = false;
		ArrayList columns = Columns(chart);
		// With the range running from the minimum 10 to the maximum 30, the 10 column sits on the
		// baseline with about zero height, and 20, halfway up, gets about half the height of the
		// 30 column.
		Assert.True(((Box)columns[0]).rect.Height <= 1);
		int full = ((Box)columns[2]).rect.Height;
		Assert.InRange(((Box)columns[1]).rect.Height, full / 2 - 2, full / 2 + 2);

		// Stretched to include zero: heights in proportion to the values.
		chart.Data.ZeroAligned = true;
		columns = Columns(chart);
		int h = ((Box)columns[0]).rect.Height;
		Assert.True(h > 10);
		Assert.InRange(((Box)columns[2]).rect.Height, 3 * h - 3, 3 * h + 3);
	}

	[Fact]
	public void SaveToWritesAPngOfTheSizeAsked()
	{
		UltraChart chart = Chart(Table(10, 20, 40));
		MemoryStream stream = new MemoryStream();
		// Asks for a PNG at 320 by 240 pixels and 96 DPI; the first four bytes must be the PNG
		// signature.
		chart.SaveTo(stream, ImageFormat.Png, new Size(320, 240), new SizeF(96, 96));

		byte[] bytes = stream.ToArray();
		Assert.Equal(new byte[] { 0x89, (byte)'P', (byte)'N', (byte)'G' }, new byte[] { bytes[0], bytes[1], bytes[2], bytes[3] });
		using (Bitmap image = new Bitmap(new MemoryStream(bytes)))
		{
			Assert.Equal(320, image.Width);
			Assert.Equal(240, image.Height);
			// Across the middle of the picture the tallest column shows in color.
			bool colored = false;
			for (int x = 0; x < image.Width; x++)
			{
				Color pixel = image.GetPixel(x, image.Height / 2);
				// A pixel whose three channels differ is colored rather than gray, and the tallest
				// column's fill reaches mid height.
				if (pixel.R != pixel.G || pixel.G != pixel.B)
					colored = true;
			}
			Assert.True(colored);
		}

		// The image rendering type saves a bitmap at the control's size.
		stream = new MemoryStream();
		// This overload writes a bitmap at the control's own size; the stream is rewound because
		// writing left it at the end.
		chart.SaveTo(stream, RenderingType.Image);
		stream.Position = 0;
		using (Bitmap image = new Bitmap(stream))
		{
			Assert.Equal(ImageFormat.Bmp.Guid, image.RawFormat.Guid);
			Assert.Equal(chart.Size, image.Size);
		}
	}

	[Fact]
	public void ATableWithNoNumericColumnShowsTheInvalidDataMessage()
	{
		DataTable table = new DataTable();
		table.Columns.Add("Name", typeof(string));
		table.Rows.Add("a");
		table.Rows.Add("b");
		UltraChart chart = Chart(table);

		// With no numeric column, no column is drawn; a separate ColumnLayer supplies the message
		// text to look for.
		Assert.Empty(Columns(chart));
		string message = new ColumnLayer(chart, new ChartCore(chart)).GetDataInvalidMessage();
		Assert.True(HasText(chart, message));
	}
}
