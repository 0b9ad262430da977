using System;
using Infragistics.UltraChart.Resources;

namespace Infragistics.UltraChart.Core.Layers
{
	/// <summary>
	/// Base of the Gantt chart layers, whose items are time spans rather than values.
	/// </summary>
	public abstract class GanttLayer : Layer
	{
		protected GanttLayer(IChartComponent component, ChartCore core) : base(component, core)
		{
		}
	}
}
