using System;
using System.Collections;
using Infragistics.UltraChart.Resources;

namespace Infragistics.UltraChart.Core.Layers
{
	/// <summary>
	/// Base of the flat pie and doughnut layers.
	/// </summary>
	public abstract class PieLayer : Layer
	{
		/// <summary>
		/// The values gathered into the Others slice (boxed doubles).
		/// </summary>
		protected ArrayList othersArrayList = new ArrayList();

		protected PieLayer(IChartComponent component, ChartCore core) : base(component, core)
		{
		}

		/// <summary>
		/// The values gathered into the Others slice.
		/// </summary>
		public ArrayList GetOthersListValue()
		{
			return othersArrayList;
		}
	}
}
