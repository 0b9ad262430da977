/*
 * Builds a three-row sales table, sets the titles, legend and Y label format of a chart control,
 * binds the table, then writes the rendered chart to a file.
 */
using System;
using System.Data;
using System.Drawing.Imaging;
using System.IO;
using Infragistics.Win.UltraWinChart;

// Draws the chart control's default chart (a column chart) from a table and saves it as chart.png.
class Program
{
	static void Main()
	{
		// Year is non-numeric, so it becomes the item label column; Sales is the single numeric
		// series.
		DataTable table = new DataTable("Sales");
		table.Columns.Add("Year", typeof(string));
		table.Columns.Add("Sales", typeof(double));
		table.Rows.Add("2004", 1200.0);
		table.Rows.Add("2005", 2500.0);
		table.Rows.Add("2006", 1900.0);

		UltraChart chart = new UltraChart();
		chart.Size = new System.Drawing.Size(576, 402);
		// The TODAY_DATE keyword is filled with the current time when the title is drawn.
		chart.TitleTop.Text = "Sales Stats(<TODAY_DATE:yyyy-MM-dd>)";
		chart.TitleLeft.Text = "Sales($)";
		chart.TitleLeft.Visible = true;
		// DATA_VALUE is set to each tick value before this format is applied.
		chart.Axis.Y.Labels.ItemFormatString = "<DATA_VALUE:00.00>";
		chart.Legend.Visible = true;
		chart.Legend.Location = Infragistics.UltraChart.Shared.Styles.LegendLocation.Bottom;
		chart.Data.DataSource = table;
		chart.Data.DataBind();

		using (FileStream file = File.Create("chart.png"))
			chart.SaveTo(file, ImageFormat.Png);
		Console.WriteLine("chart.png written");
	}
}
