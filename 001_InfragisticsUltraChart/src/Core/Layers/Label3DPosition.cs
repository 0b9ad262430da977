using System;
using System.Drawing;

namespace Infragistics.UltraChart.Core.Layers
{
	/// <summary>
	/// Where the label of one part of a 3D chart goes: its leader line runs from LabelPosition,
	/// on the part, to AxisPosition, beside the chart, where the label box is placed.
	/// </summary>
	public class Label3DPosition
	{
		public PointF LabelPosition;
		public PointF AxisPosition;

		/// <summary>Color of the part; leader lines and label boxes may take it.</summary>
		public Color color;

		public double Value;
		public string Label;
		public double PercentValue;

		public Label3DPosition(PointF labelPosition, PointF axisPosition, Color color, double value, string label, double percentValue)
		{
			this.LabelPosition = labelPosition;
			this.AxisPosition = axisPosition;
			this.color = color;
			this.Value = value;
			this.Label = label;
			this.PercentValue = percentValue;
		}
	}
}
