using System;
using System.Collections;
using System.Drawing;
using Infragistics.UltraChart.Core.ColorModel;
using Infragistics.UltraChart.Core.Primitives;
using Infragistics.UltraChart.Data;
using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Core.Layers
{
	/// <summary>
	/// Base of the layers that draw a 3D solid (pie, doughnut, funnel, pyramid, cone): picks
	/// the colors of its parts and puts the shaded faces the 3D geometry made into the scene.
	/// </summary>
	public abstract class ChartLayer3D : Layer
	{
		protected ChartLayer3D(IChartComponent component, ChartCore core) : base(component, core)
		{
		}

		/// <summary>
		/// The fill and outline colors of one data item. The item's row is its color index
		/// whichever way the model advances its colors (the column only tells the ring of a
		/// concentric pie), so every slice or part of a ring differs. Without a color model the
		/// colors come from a SimpleColorModel over the color appearance and the data.
		/// </summary>
		/// <param name="applyAlpha">
		/// Keep the model's opacity; otherwise the colors are made opaque.
		/// </param>
		/// <param name="modelOutline">
		/// The outline takes the model's outline color; otherwise it is the fill color at half
		/// its brightness.
		/// </param>
		protected void GetColors(out Color fill, out Color outline, IColorModel colorModel, int row, int column, double value,
			ColorAppearance colorAppearance, NumericDataPoint point, IChartData data, bool applyAlpha, bool modelOutline)
		{
			if (colorModel == null)
			{
				colorModel = new SimpleColorModel(colorAppearance);
				colorModel.SetData(data);
			}

			fill = colorModel.getFillColor(row, row, value);
			outline = modelOutline ? colorModel.getOutlineColor(row, row, value)
				: Color.FromArgb(fill.A, fill.R / 2, fill.G / 2, fill.B / 2);

			if (!applyAlpha)
			{
				fill = Color.FromArgb(255, fill);
				outline = Color.FromArgb(255, outline);
			}
		}

		/// <summary>
		/// Adds the faces of a 3D chart to the scene in painting order, each followed by its
		/// outline when the view draws outlines; the faces are marked as this layer's data items
		/// of the given chart type.
		/// </summary>
		protected void PreparePathPrimitives(ArrayList outlinePaths, ArrayList fillPaths, ColorAppearance colorAppearance,
			SceneGraph scene, View3DAppearance view3DAppearance, ChartType chartType)
		{
			for (int i = 0; i < fillPaths.Count; i++)
			{
				Path fill = (Path)fillPaths[i];
				fill.Chart = chartType;
				fill.Layer = this;
				scene.Add(fill);

				if (view3DAppearance.Outline && i < outlinePaths.Count)
				{
					Path outline = (Path)outlinePaths[i];
					outline.Chart = chartType;
					outline.Layer = this;
					scene.Add(outline);
				}
			}
		}
	}
}
