using System;
using System.Collections;
using System.Drawing;
using Infragistics.UltraChart.Core.Primitives;
using Infragistics.UltraChart.Core.Util;
using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Core.Layers
{
	/// <summary>
	/// The 2D column chart: one group of columns per data row (labelled on the X axis), one
	/// column per data column in each group, colored by its data column, heights on a value
	/// axis (Y) with tick labels.
	/// </summary>
	public class ColumnLayer : Layer
	{
		private double rangeMin;
		private double rangeMax;
		private Rectangle plotArea;

		public ColumnLayer(IChartComponent component, ChartCore core) : base(component, core)
		{
		}

		/// <summary>
		/// The value range of the Y axis: the data's min to max with UseMinMax, else 0 to max
		/// (down to min when values are negative); ZeroAligned stretches it to include 0.
		/// </summary>
		private void SetRange(DataAppearance dataApp)
		{
			double min = this.data.GetDataMin();
			double max = this.data.GetDataMax();
			if (!dataApp.UseMinMax)
				min = Math.Min(0.0, min);
			if (dataApp.ZeroAligned)
			{
				min = Math.Min(0.0, min);
				max = Math.Max(0.0, max);
			}
			// A flat range still gets a height.
			if (max <= min)
				max = min + 1.0;
			this.rangeMin = min;
			this.rangeMax = max;
		}

		/// <summary>
		/// A round tick interval giving about five ticks over the range.
		/// </summary>
		private static double NiceInterval(double range)
		{
			double raw = range / 5.0;
			double magnitude = Math.Pow(10, Math.Floor(Math.Log10(raw)));
			double normal = raw / magnitude;
			double nice = normal < 1.5 ? 1 : normal < 3 ? 2 : normal < 7 ? 5 : 10;
			return nice * magnitude;
		}

		/// <summary>The pixel row of a value, clamped to the plot area.</summary>
		private int MapY(double value)
		{
			value = Math.Max(this.rangeMin, Math.Min(this.rangeMax, value));
			return this.plotArea.Bottom - (int)Math.Round((value - this.rangeMin) / (this.rangeMax - this.rangeMin) * this.plotArea.Height);
		}

		/// <summary>
		/// The label text: the format with its keywords replaced, or the plain text when the
		/// format is empty.
		/// </summary>
		private string FormatLabel(string format, string plain)
		{
			if (format == null || format.Length == 0)
				return plain;
			return LabelFormatter.replaceKeywords(this.core.Environment, format);
		}

		private static LabelStyle GetLabelStyle(AxisLabelAppearance labels)
		{
			LabelStyle style = new LabelStyle();
			style.Font = labels.Font;
			style.FontColor = labels.FontColor;
			style.HorizontalAlign = labels.HorizontalAlign;
			style.VerticalAlign = labels.VerticalAlign;
			return style;
		}

		public override void FillSceneGraph(SceneGraph scene)
		{
			Infragistics.Win.UltraWinChart.UltraChart chart = (Infragistics.Win.UltraWinChart.UltraChart)this.component;
			AxisItem xAxis = chart.Axis.X;
			AxisItem yAxis = chart.Axis.Y;
			this.SetRange((DataAppearance)this.component.GetChartAppearance(ChartAppearanceTypes.Data));
			int rows = this.data.GetRowCount();
			int columns = this.data.GetColumnCount();

			// The Y labels, measured first to know the room they take.
			double interval = yAxis.TickmarkInterval > 0 ? yAxis.TickmarkInterval : NiceInterval(this.rangeMax - this.rangeMin);
			ArrayList ticks = new ArrayList();
			ArrayList tickLabels = new ArrayList();
			LabelStyle yStyle = GetLabelStyle(yAxis.Labels);
			int yLabelWidth = 0;
			foreach (double tick in new TickmarkIEnumerable(this.rangeMin, this.rangeMax, interval))
			{
				this.core.Environment["DATA_VALUE"] = tick;
				string label = this.FormatLabel(yAxis.Labels.ItemFormatString, tick.ToString());
				ticks.Add(tick);
				tickLabels.Add(label);
				yLabelWidth = Math.Max(yLabelWidth, (int)Math.Ceiling(Platform.GetLabelSizePixels(label, yStyle).Width));
			}
			LabelStyle xStyle = GetLabelStyle(xAxis.Labels);
			// Along the X axis the vertical alignment places an item label in its slot (Center:
			// under its columns), the horizontal one across the axis.
			xStyle.HorizontalAlign = xAxis.Labels.VerticalAlign;
			xStyle.VerticalAlign = xAxis.Labels.HorizontalAlign;
			int xLabelHeight = (int)Math.Ceiling(Platform.GetLabelSizePixels("Xg", xStyle).Height);
			int labelHalf = (int)Math.Ceiling(Platform.GetLabelSizePixels("0", yStyle).Height) / 2;

			this.plotArea = new Rectangle(this.outerBounds.X + yLabelWidth + 8, this.outerBounds.Y + labelHalf,
				this.outerBounds.Width - yLabelWidth - 8 - labelHalf, this.outerBounds.Height - labelHalf - xLabelHeight - 6);

			// The columns.
			double groupWidth = this.plotArea.Width / (double)rows;
			double columnWidth = groupWidth * 0.8 / columns;
			int baseline = this.MapY(0.0);
			for (int row = 0; row < rows; row++)
			{
				for (int column = 0; column < columns; column++)
				{
					double value = this.data.GetValue(row, column);
					int top = this.MapY(value);
					int left = this.plotArea.X + (int)Math.Round(row * groupWidth + groupWidth * 0.1 + column * columnWidth);
					int right = this.plotArea.X + (int)Math.Round(row * groupWidth + groupWidth * 0.1 + (column + 1) * columnWidth);
					Box box = new Box(new Rectangle(left, Math.Min(top, baseline), Math.Max(1, right - left), Math.Abs(baseline - top)));
					// Each column takes its data column's color, whatever the number of rows.
					box.PE.Fill = this.ChartColorModel.getFillColor(column, column, value);
					box.PE.Stroke = this.ChartColorModel.getOutlineColor(column, column, value);
					box.Row = row;
					box.Column = column;
					box.Value = value;
					box.Chart = ChartType.ColumnChart;
					box.Layer = this;
					box.Caps = PCaps.HitTest | PCaps.Tooltip;
					scene.Add(box);
				}
			}

			// The Y axis: its line, tick marks and value labels.
			if (yAxis.Visible)
			{
				scene.Add(AxisLine(yAxis, new Point(this.plotArea.Left, this.plotArea.Top), new Point(this.plotArea.Left, this.plotArea.Bottom)));
				for (int i = 0; i < ticks.Count; i++)
				{
					int y = this.MapY((double)ticks[i]);
					scene.Add(AxisLine(yAxis, new Point(this.plotArea.Left - 4, y), new Point(this.plotArea.Left, y)));
					if (yAxis.Labels.Visible)
						scene.Add(new Text(new Rectangle(this.outerBounds.X, y - labelHalf, yLabelWidth, 2 * labelHalf), (string)tickLabels[i], yStyle.Clone()));
				}
			}

			// The X axis: its line and item labels.
			if (!xAxis.Visible)
				return;
			scene.Add(AxisLine(xAxis, new Point(this.plotArea.Left, this.plotArea.Bottom), new Point(this.plotArea.Right, this.plotArea.Bottom)));
			for (int row = 0; row < rows && xAxis.Labels.Visible; row++)
			{
				string itemLabel = Convert.ToString(this.data.GetRowLabel(row));
				this.core.Environment["ITEM_LABEL"] = itemLabel;
				Rectangle slot = new Rectangle(this.plotArea.X + (int)Math.Round(row * groupWidth), this.plotArea.Bottom + 4,
					(int)Math.Round(groupWidth), xLabelHeight);
				scene.Add(new Text(slot, this.FormatLabel(xAxis.Labels.ItemFormatString, itemLabel), xStyle.Clone()));
			}
		}

		private static Line AxisLine(AxisItem axis, Point p1, Point p2)
		{
			Line line = new Line(p1, p2);
			line.PE.Stroke = axis.LineColor;
			line.PE.StrokeWidth = axis.LineThickness;
			return line;
		}
	}
}
