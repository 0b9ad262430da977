using System;
using System.Drawing;
using Infragistics.UltraChart.Resources;

namespace Infragistics.UltraChart.Core.Layers
{
	/// <summary>
	/// The layer drawn over the chart (tooltips, highlights); its primitives are kept apart
	/// from the chart's scene so they can change without redrawing the chart.
	/// </summary>
	public class AdornmentLayer : Layer
	{
		private SceneGraph scene = new SceneGraph();

		public AdornmentLayer(IChartComponent component, ChartCore core) : base(component, core)
		{
		}

		/// <summary>Area adornments may be drawn in.</summary>
		public Rectangle ClipBounds
		{
			get { return this.outerBounds; }
		}

		/// <summary>Primitives currently shown over the chart.</summary>
		public SceneGraph Scene
		{
			get { return this.scene; }
		}

		public override void FillSceneGraph(SceneGraph scene)
		{
			foreach (Infragistics.UltraChart.Core.Primitives.Primitive p in this.scene)
				scene.Add(p);
		}
	}
}
