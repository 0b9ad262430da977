using System;
using System.Drawing;
using Infragistics.UltraChart.Core.ColorModel;
using Infragistics.UltraChart.Core.Primitives;
using Infragistics.UltraChart.Core.Util;
using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Core.Layers
{
	/// <summary>
	/// The legend: a color swatch and a label for each row or column of the chart data,
	/// whichever the items are colored by.
	/// </summary>
	public class LegendLayer : Layer
	{
		public LegendLayer(IChartComponent component, ChartCore core) : base(component, core)
		{
		}

		public override ChartAppearance GetAppearance()
		{
			return ((Infragistics.Win.UltraWinChart.UltraChart)this.component).Legend;
		}

		public override bool IsVisible()
		{
			return ((LegendAppearance)this.GetAppearance()).Visible;
		}

		/// <summary>
		/// The strip of rect the legend takes: SpanPercentage of its width or height on the
		/// side named by Location.
		/// </summary>
		public Rectangle GetBounds(Rectangle rect)
		{
			LegendAppearance app = (LegendAppearance)this.GetAppearance();
			int w = rect.Width * app.SpanPercentage / 100;
			int h = rect.Height * app.SpanPercentage / 100;
			switch (app.Location)
			{
				case LegendLocation.Left:
					return new Rectangle(rect.X, rect.Y, w, rect.Height);
				case LegendLocation.Right:
					return new Rectangle(rect.Right - w, rect.Y, w, rect.Height);
				case LegendLocation.Top:
					return new Rectangle(rect.X, rect.Y, rect.Width, h);
				default:
					return new Rectangle(rect.X, rect.Bottom - h, rect.Width, h);
			}
		}

		/// <summary>
		/// Whether the items are colored by row, so the legend lists rows, not columns. The
		/// column chart colors its columns.
		/// </summary>
		private bool ItemsAreRows
		{
			get
			{
				if (((Infragistics.Win.UltraWinChart.UltraChart)this.component).ChartType == ChartType.ColumnChart)
					return false;
				SimpleColorModel model = this.ChartColorModel as SimpleColorModel;
				return model == null || model.GetColorByRow();
			}
		}

		public override void FillSceneGraph(SceneGraph scene)
		{
			LegendAppearance app = (LegendAppearance)this.GetAppearance();
			Rectangle box = new Rectangle(this.outerBounds.X + app.Margins.Left, this.outerBounds.Y + app.Margins.Top,
				this.outerBounds.Width - app.Margins.Left - app.Margins.Right, this.outerBounds.Height - app.Margins.Top - app.Margins.Bottom);

			LineStyle border = new LineStyle();
			border.DrawStyle = app.BorderStyle;
			Box frame = new Box(box, border);
			frame.PE.Fill = app.BackgroundColor;
			frame.PE.FillOpacity = app.AlphaLevel;
			frame.PE.Stroke = app.BorderColor;
			frame.PE.StrokeWidth = app.BorderThickness;
			scene.Add(frame);

			bool byRow = this.ItemsAreRows;
			int count = byRow ? this.data.GetRowCount() : this.data.GetColumnCount();
			int lineHeight = (int)Math.Ceiling(Platform.GetStringSizePixels("Xg", app.Font).Height);
			int x = box.X + 4;
			int y = box.Y + 4;
			for (int i = 0; i < count; i++)
			{
				int row = byRow ? i : 0;
				int column = byRow ? 0 : i;
				this.core.Environment["ITEM_LABEL"] = byRow ? this.data.GetRowLabel(i) : this.data.GetColumnLabel(i);
				string label = LabelFormatter.replaceKeywords(this.core.Environment, app.FormatString);
				int itemWidth = lineHeight + 4 + (int)Math.Ceiling(Platform.GetStringSizePixels(label, app.Font).Width) + 8;

				// Items run along the legend and wrap at its far side.
				bool across = app.Location == LegendLocation.Top || app.Location == LegendLocation.Bottom;
				if (across && x > box.X + 4 && x + itemWidth > box.Right)
				{
					x = box.X + 4;
					y += lineHeight + 2;
				}

				double value = this.data.GetRowCount() > row && this.data.GetColumnCount() > column ? this.data.GetValue(row, column) : 0.0;
				// The item's index is its color index, as the chart layers ask for it.
				Box swatch = new Box(new Rectangle(x, y + 1, lineHeight - 2, lineHeight - 2));
				swatch.PE.Fill = this.ChartColorModel.getFillColor(i, i, value);
				swatch.PE.Stroke = this.ChartColorModel.getOutlineColor(i, i, value);
				scene.Add(swatch);

				LabelStyle style = new LabelStyle();
				style.Font = app.Font;
				style.FontColor = app.FontColor;
				style.HorizontalAlign = StringAlignment.Near;
				style.VerticalAlign = StringAlignment.Center;
				scene.Add(new Text(new Rectangle(x + lineHeight + 2, y, itemWidth - lineHeight - 2, lineHeight), label, style));

				if (across)
					x += itemWidth;
				else
					y += lineHeight + 2;
			}
		}
	}
}
