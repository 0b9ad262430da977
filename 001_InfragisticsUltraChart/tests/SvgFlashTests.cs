/*
 * Saves one three-row column chart, 400 by 300 with a set back colour and tooltip format, to a
 * stream as SVG and as Flash, then checks each output: the SVG through XPath queries on the parsed
 * XML, and the Flash by reading header fields and tags straight from the bytes.
 */
using System;
using System.Data;
using System.Drawing;
using System.IO;
using System.Xml;
using Infragistics.UltraChart.Shared.Styles;
using Infragistics.Win.UltraWinChart;
using Xunit;

public class SvgFlashTests
{
	private static UltraChart Chart()
	{
		DataTable table = new DataTable();
		table.Columns.Add("Year", typeof(string));
		table.Columns.Add("Sales", typeof(double));
		table.Rows.Add("2001", 10.0);
		table.Rows.Add("2002", 20.0);
		table.Rows.Add("2003", 40.0);
		UltraChart chart = new UltraChart();
		chart.Size = new Size(400, 300);
		chart.BackColor = Color.FromArgb(0x12, 0x34, 0x56);
		chart.Tooltips.FormatString = "<DATA_ROW>: <DATA_VALUE:0.0>";
		chart.Data.DataSource = table;
		chart.Data.DataBind();
		return chart;
	}

	[Fact]
	public void TheSvgHoldsTheColumnsWithTheirTooltips()
	{
		UltraChart chart = Chart();
		MemoryStream stream = new MemoryStream();
		chart.SaveTo(stream, RenderingType.Svg);

		XmlDocument svg = new XmlDocument();
		// The byte order mark is trimmed so that LoadXml starts at the markup.
		svg.LoadXml(System.Text.Encoding.UTF8.GetString(stream.ToArray()).TrimStart('\uFEFF'));
		XmlNamespaceManager ns = new XmlNamespaceManager(svg.NameTable);
		// SVG elements sit in the SVG namespace, and unprefixed XPath names would match none of
		// them.
		ns.AddNamespace("s", "http://www.w3.org/2000/svg");
		Assert.Equal("0 0 400 300", svg.DocumentElement.GetAttribute("viewBox"));

		// The columns are the shapes with a tooltip, each filled and named by its item.
		XmlNodeList columns = svg.SelectNodes("//s:rect[s:title]", ns);
		Assert.Equal(3, columns.Count);
		// <DATA_ROW> renders the zero-based row index rather than the Year text, so the titles
		// read 0, 1 and 2.
		Assert.Equal("0: 10.0", columns[0].SelectSingleNode("s:title", ns).InnerText);
		Assert.Equal("1: 20.0", columns[1].SelectSingleNode("s:title", ns).InnerText);
		Assert.Equal("2: 40.0", columns[2].SelectSingleNode("s:title", ns).InnerText);
		Assert.StartsWith("rgb(", ((XmlElement)columns[0]).GetAttribute("fill"));
		float h0 = float.Parse(((XmlElement)columns[0]).GetAttribute("height"));
		float h2 = float.Parse(((XmlElement)columns[2]).GetAttribute("height"));
		// Column height scales with value: 40 over 10 makes h2 about 4 times h0, with four units
		// of slack for rounding.
		Assert.InRange(h2, 4 * h0 - 4, 4 * h0 + 4);

		// The background, the axis lines and the labels are drawn too; the tooltip script closes it.
		Assert.Equal("rgb(18,52,86)", ((XmlElement)svg.SelectSingleNode("s:svg/s:rect", ns)).GetAttribute("fill"));
		Assert.NotEmpty(svg.SelectNodes("//s:line", ns));
		Assert.NotNull(svg.SelectSingleNode("//s:text[.='2002']", ns));
		Assert.NotNull(svg.SelectSingleNode("s:svg/s:script", ns));
	}

	[Fact]
	public void TheSwfHasTheChartSizeAndBackground()
	{
		UltraChart chart = Chart();
		MemoryStream stream = new MemoryStream();
		chart.SaveTo(stream, RenderingType.Flash);
		byte[] swf = stream.ToArray();

		// FWS marks an uncompressed SWF, and bytes 4 to 7 hold its total length as a little-endian
		// int.
		Assert.Equal("FWS", System.Text.Encoding.ASCII.GetString(swf, 0, 3));
		Assert.Equal(swf.Length, BitConverter.ToInt32(swf, 4));
		// Frame size: 5 bits give the field width, then Xmin, Xmax, Ymin, Ymax in twips.
		int bit = 64;
		Func<int, int> read = n =>
		{
			int value = 0;
			for (int i = 0; i < n; i++, bit++)
				value = value << 1 | (swf[bit / 8] >> (7 - bit % 8) & 1);
			return value;
		};
		int bits = read(5);
		Assert.Equal(new int[] { 0, 400 * 20, 0, 300 * 20 }, new int[] { read(bits), read(bits), read(bits), read(bits) });
		// The cursor is rounded up to the next byte, then two bytes of frame rate and two of frame
		// count are skipped.
		int offset = (bit + 7) / 8 + 4;
		// SetBackgroundColor (tag 9, 3 bytes), then ShowFrame and End.
		Assert.Equal(new byte[] { 0x43, 0x02, 0x12, 0x34, 0x56, 0x40, 0, 0, 0 }, new ArraySegment<byte>(swf, offset, 9));
		Assert.Equal(swf.Length, offset + 9);
	}
}
