using System;
using System.Drawing;
using Infragistics.UltraChart.Data;
using Infragistics.UltraChart.Resources.Appearance;

namespace Infragistics.UltraChart.Core.ColorModel
{
	/// <summary>
	/// Gives each data item the next color of a palette: the color appearance's custom palette,
	/// a palette set on the model, or the built-in one. Colors advance by row, or by column
	/// when the data has a single row and several columns.
	/// </summary>
	public class SimpleColorModel : IColorModel
	{
		private static readonly Color[] DefaultPalette = new Color[]
		{
			Color.FromArgb(65, 105, 225), Color.FromArgb(220, 20, 60), Color.FromArgb(50, 160, 70),
			Color.FromArgb(255, 165, 0), Color.FromArgb(138, 43, 226), Color.FromArgb(0, 170, 190),
			Color.FromArgb(240, 200, 30), Color.FromArgb(160, 82, 45), Color.FromArgb(255, 105, 180),
			Color.FromArgb(112, 128, 144), Color.FromArgb(154, 205, 50), Color.FromArgb(70, 50, 150)
		};

		private ColorAppearance colorAppearance;
		private Color[] palette;
		private IChartData data;

		public SimpleColorModel(ColorAppearance colorAppearance)
		{
			this.colorAppearance = colorAppearance;
		}

		/// <summary>
		/// Whether colors advance with the row index (true) or the column index (false).
		/// </summary>
		public bool GetColorByRow()
		{
			return this.data == null || this.data.GetRowCount() > 1 || this.data.GetColumnCount() <= 1;
		}

		public Color getFillColor(int row, int column, double dataValue)
		{
			Color[] colors = this.GetPalette();
			int index = Math.Abs(this.GetColorByRow() ? row : column) % colors.Length;

			return Color.FromArgb(this.GetAlpha(), colors[index]);
		}

		/// <summary>
		/// The fill color, darkened.
		/// </summary>
		public Color getOutlineColor(int row, int column, double datavalue)
		{
			Color fill = this.getFillColor(row, column, datavalue);

			return Color.FromArgb(fill.A, fill.R * 3 / 5, fill.G * 3 / 5, fill.B * 3 / 5);
		}

		/// <summary>
		/// This model fills solid, pattern 0, only.
		/// </summary>
		public int getFillPattern(int row, int column, double dataValue)
		{
			return 0;
		}

		public byte GetAlpha()
		{
			return this.colorAppearance != null ? this.colorAppearance.AlphaLevel : (byte)255;
		}

		public void ResetColorModel()
		{
			this.palette = null;
		}

		public void SetData(IChartData dataModel)
		{
			this.data = dataModel;
		}

		public IChartData GetData()
		{
			return this.data;
		}

		public void SetPalette(Color[] palette)
		{
			this.palette = palette;
		}

		public Color[] GetPalette()
		{
			if (this.palette != null && this.palette.Length > 0)
				return this.palette;

			if (this.colorAppearance != null && this.colorAppearance.CustomPalette != null && this.colorAppearance.CustomPalette.Length > 0)
				return this.colorAppearance.CustomPalette;

			return DefaultPalette;
		}

		public PaintElement GetPE(int row, int column, double dataValue)
		{
			PaintElement pe = new PaintElement();
			Color fill = this.getFillColor(row, column, dataValue);

			pe.Fill = fill;
			pe.FillOpacity = fill.A;
			pe.Stroke = this.getOutlineColor(row, column, dataValue);
			pe.StrokeOpacity = fill.A;

			return pe;
		}
	}
}
