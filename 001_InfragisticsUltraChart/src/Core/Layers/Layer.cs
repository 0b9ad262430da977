using System;
using System.Drawing;
using Infragistics.UltraChart.Core.ColorModel;
using Infragistics.UltraChart.Data;
using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Resources.Appearance;

namespace Infragistics.UltraChart.Core.Layers
{
	/// <summary>
	/// Base of every layer: a part of the chart that fills the scene graph inside its outer
	/// bounds, from the chart's data and appearances.
	/// </summary>
	public abstract class Layer
	{
		protected IChartComponent component;
		protected ChartCore core;
		protected Rectangle outerBounds;
		protected IChartData data;
		protected bool dataIsValid = true;
		private IColorModel colorModel;

		protected Layer(IChartComponent component, ChartCore core)
		{
			this.component = component;
			this.core = core;
		}

		public IChartComponent ChartComponent
		{
			get { return this.component; }
		}

		public ChartCore ChartCore
		{
			get { return this.core; }
		}

		public ChartCore Core
		{
			get { return this.core; }
		}

		/// <summary>Area of the chart given to this layer.</summary>
		public Rectangle OuterBound
		{
			get { return this.outerBounds; }
			set { this.outerBounds = value; }
		}

		public IChartData ChartData
		{
			get { return this.data; }
		}

		public IColorModel ChartColorModel
		{
			get { return this.colorModel; }
			set { this.colorModel = value; }
		}

		/// <summary>Whether the data last set suits this layer.</summary>
		public bool DataIsValid
		{
			get { return this.dataIsValid; }
		}

		/// <summary>
		/// The layer's own appearance; null for a layer that has none.
		/// </summary>
		public virtual ChartAppearance GetAppearance()
		{
			return null;
		}

		/// <summary>
		/// Adds the layer's primitives to the scene.
		/// </summary>
		public virtual void FillSceneGraph(SceneGraph scene)
		{
		}

		/// <summary>
		/// Text shown in place of the chart when the data does not suit the layer.
		/// </summary>
		public virtual string GetDataInvalidMessage()
		{
			return SR.GetString("Message_DataInvalid");
		}

		public virtual void SetData(IChartData data)
		{
			this.data = data;
			this.dataIsValid = true;
			this.ValidateDataForChart();
		}

		/// <summary>
		/// Data suits a chart when it has at least one row and one numeric column.
		/// </summary>
		protected virtual void ValidateDataForChart()
		{
			this.dataIsValid = this.data != null && this.data.GetRowCount() > 0 && this.data.GetColumnCount() > 0;
		}

		public virtual bool IsVisible()
		{
			return true;
		}
	}
}
