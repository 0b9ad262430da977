using System;
using System.Collections;
using System.Data;
using System.Drawing;
using Infragistics.UltraChart.Core.ColorModel;
using Infragistics.UltraChart.Core.Layers;
using Infragistics.UltraChart.Core.Primitives;
using Infragistics.UltraChart.Core.Util;
using Infragistics.UltraChart.Data;
using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Shared.Events;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Core
{
	/// <summary>
	/// The chart engine: binds the data, lays out titles, legend and plot area, lets the layer
	/// of the chart type fill the scene graph, and finds the data item behind a point.
	/// </summary>
	public class ChartCore
	{
		private const int Padding = 5;

		private IChartComponent component;
		private Hashtable environment = new Hashtable();
		private ChartType chartType = ChartType.ColumnChart;
		private SceneGraph sceneGraph = new SceneGraph();
		private bool dirty = true;
		private int width;
		private int height;
		private Color backColor = Color.White;
		private Layer chartLayer;
		private LegendLayer legendLayer;
		private IChartData data;
		private IColorModel colorModel;

		public ChartCore(IChartComponent component)
		{
			this.component = component;
			this.legendLayer = new LegendLayer(component, this);
		}

		/// <summary>Keyword values the label formatter replaces (DATA_VALUE, ITEM_LABEL...).</summary>
		public Hashtable Environment
		{
			get { return this.environment; }
		}

		public ChartType ChartType
		{
			get { return this.chartType; }
			set
			{
				if (this.chartType != value)
				{
					this.chartType = value;
					this.chartLayer = null;
					this.dirty = true;
				}
			}
		}

		/// <summary>Whether the scene must be built again before it is drawn.</summary>
		public bool Dirty
		{
			get { return this.dirty; }
			set { this.dirty = value; }
		}

		public SceneGraph SceneGraph
		{
			get { return this.sceneGraph; }
		}

		public Color BackColor
		{
			get { return this.backColor; }
			set { this.backColor = value; this.dirty = true; }
		}

		/// <summary>The data last bound.</summary>
		public IChartData Data
		{
			get { return this.data; }
		}

		/// <summary>The color model of the data last bound.</summary>
		public IColorModel ColorModel
		{
			get { return this.colorModel; }
		}

		public Size Size
		{
			get { return new Size(this.width, this.height); }
		}

		public void SetSize(int width, int height)
		{
			if (width != this.width || height != this.height)
			{
				this.width = width;
				this.height = height;
				this.dirty = true;
			}
		}

		/// <summary>
		/// The layer that draws the chart type; null for a type that has none.
		/// </summary>
		public Layer GetChartLayer()
		{
			if (this.chartLayer == null)
				this.chartLayer = this.CreateLayer(this.chartType);
			return this.chartLayer;
		}

		protected virtual Layer CreateLayer(ChartType type)
		{
			switch (type)
			{
				case ChartType.ColumnChart:
					return new ColumnLayer(this.component, this);
				case ChartType.PieChart3D:
					return new Pie3DLayer(this.component, this);
				case ChartType.DoughnutChart3D:
					return new Doughnut3DLayer(this.component, this);
				case ChartType.FunnelChart3D:
					return new Funnel3DLayer(this.component, this);
				case ChartType.PyramidChart3D:
					return new Pyramid3DLayer(this.component, this);
				case ChartType.ConeChart3D:
					return new Cone3DLayer(this.component, this);
			}
			return null;
		}

		/// <summary>
		/// Chart data from a data source: chart data as it is, a table or view through an
		/// adapter; anything else gives no rows.
		/// </summary>
		internal static IChartData GetChartData(object dataSource, bool swapRowsAndColumns)
		{
			if (dataSource is IChartData)
				return (IChartData)dataSource;
			if (dataSource is DataSet && ((DataSet)dataSource).Tables.Count > 0)
				dataSource = ((DataSet)dataSource).Tables[0];
			if (dataSource is DataTable)
				dataSource = ((DataTable)dataSource).DefaultView;
			if (dataSource is DataView)
				return new DataTableChartData((DataView)dataSource, swapRowsAndColumns);
			return new DataTableChartData(new DataTable().DefaultView, swapRowsAndColumns);
		}

		/// <summary>
		/// Builds the scene again if anything changed since it was last built.
		/// </summary>
		public void DrawChart()
		{
			if (!this.dirty)
				return;

			this.sceneGraph.Clear();
			this.environment["TODAY_DATE"] = DateTime.Now;

			Rectangle bounds = new Rectangle(0, 0, this.width, this.height);
			Box background = new Box(bounds);
			background.PE.Fill = this.backColor;
			background.PE.StrokeWidth = 0;
			this.sceneGraph.Add(background);

			Rectangle rect = Rectangle.Inflate(bounds, -Padding, -Padding);
			rect = this.AddTitle(this.Chart.TitleTop, LegendLocation.Top, rect);
			rect = this.AddTitle(this.Chart.TitleBottom, LegendLocation.Bottom, rect);

			DataAppearance dataApp = (DataAppearance)this.component.GetChartAppearance(ChartAppearanceTypes.Data);
			this.data = GetChartData(dataApp.DataSource, dataApp.SwapRowsAndColumns);
			this.colorModel = this.CreateColorModel();

			LegendAppearance legendApp = this.Chart.Legend;
			this.legendLayer.ChartColorModel = this.colorModel;
			this.legendLayer.SetData(this.data);
			this.legendLayer.OuterBound = this.legendLayer.GetBounds(rect);
			rect = legendApp.BoundsReduction(this.legendLayer, rect);
			rect = this.AddTitle(this.Chart.TitleLeft, LegendLocation.Left, rect);

			Layer layer = this.GetChartLayer();
			if (layer != null)
			{
				layer.OuterBound = rect;
				layer.ChartColorModel = this.colorModel;
				layer.SetData(this.data);
				if (layer.DataIsValid)
				{
					layer.FillSceneGraph(this.sceneGraph);
					if (this.legendLayer.IsVisible())
						this.legendLayer.FillSceneGraph(this.sceneGraph);
				}
				else
				{
					LabelStyle style = new LabelStyle();
					style.HorizontalAlign = StringAlignment.Center;
					style.VerticalAlign = StringAlignment.Center;
					this.sceneGraph.Add(new Text(rect, layer.GetDataInvalidMessage(), style));
				}
			}
			this.dirty = false;
		}

		private IColorModel CreateColorModel()
		{
			ColorAppearance colorApp = (ColorAppearance)this.component.GetChartAppearance(ChartAppearanceTypes.Color);
			SimpleColorModel model = new SimpleColorModel(colorApp);
			model.SetData(this.data);
			return model;
		}

		private Infragistics.Win.UltraWinChart.UltraChart Chart
		{
			get { return (Infragistics.Win.UltraWinChart.UltraChart)this.component; }
		}

		/// <summary>
		/// Draws a visible title on its side of rect and returns what is left of rect.
		/// </summary>
		private Rectangle AddTitle(TitleAppearance title, LegendLocation side, Rectangle rect)
		{
			if (!title.Visible || title.Text == null || title.Text.Length == 0)
				return rect;

			string text = LabelFormatter.replaceKeywords(this.environment, title.Text);
			LabelStyle style = new LabelStyle();
			style.Font = title.Font;
			style.FontColor = title.FontColor;
			int extent = (int)Math.Ceiling(Platform.GetStringSizePixels(text, title.Font).Height) + Padding;
			Rectangle strip;
			if (side == LegendLocation.Left)
			{
				// A left title reads upwards; its vertical alignment places it along the edge.
				style.Orientation = TextOrientation.VerticalLeftFacing;
				style.HorizontalAlign = StringAlignment.Center;
				style.VerticalAlign = title.VerticalAlign;
				strip = new Rectangle(rect.X, rect.Y, extent, rect.Height);
				rect = new Rectangle(rect.X + extent, rect.Y, rect.Width - extent, rect.Height);
			}
			else
			{
				style.HorizontalAlign = title.HorizontalAlign;
				style.VerticalAlign = StringAlignment.Center;
				if (side == LegendLocation.Top)
				{
					strip = new Rectangle(rect.X, rect.Y, rect.Width, extent);
					rect = new Rectangle(rect.X, rect.Y + extent, rect.Width, rect.Height - extent);
				}
				else
				{
					strip = new Rectangle(rect.X, rect.Bottom - extent, rect.Width, extent);
					rect = new Rectangle(rect.X, rect.Y, rect.Width, rect.Height - extent);
				}
			}
			this.sceneGraph.Add(new Text(strip, text, style));
			return rect;
		}

		/// <summary>
		/// The topmost hit-testable primitive under the point, or null.
		/// </summary>
		public Primitive GetChartPrimitiveFromPoint(Point p)
		{
			for (int i = this.sceneGraph.Count - 1; i >= 0; i--)
			{
				Primitive primitive = this.sceneGraph[i];
				if ((primitive.Caps & PCaps.HitTest) != 0 && primitive.HitTest(p))
					return primitive;
			}
			return null;
		}

		/// <summary>
		/// Row, column, value and labels of the data item a primitive draws; null for a
		/// primitive that draws no data item.
		/// </summary>
		public ChartDataEventArgs GetChartInfoFromPrimitive(Primitive primitive)
		{
			if (primitive == null || primitive.Row < 0 || primitive.Column < 0)
				return null;
			IChartData chartData = primitive.Layer != null && primitive.Layer.ChartData != null ? primitive.Layer.ChartData : this.data;
			bool inData = chartData != null && primitive.Row < chartData.GetRowCount() && primitive.Column < chartData.GetColumnCount();
			// The primitive's own value wins (others slices, stacked items); else the cell's.
			double value = primitive.Value is double ? (double)primitive.Value : inData ? chartData.GetValue(primitive.Row, primitive.Column) : 0.0;
			string rowLabel = inData ? Convert.ToString(chartData.GetRowLabel(primitive.Row)) : "";
			// An Others item (past the data rows, or tagged with the values it groups) is named by its own point.
			if (primitive.DataPoint != null && (!inData || (primitive.Tags != null && primitive.Tags.ContainsKey("OthersList"))))
				rowLabel = primitive.DataPoint.Label;
			string columnLabel = chartData != null && primitive.Column < chartData.GetColumnCount() ? Convert.ToString(chartData.GetColumnLabel(primitive.Column)) : "";
			string layerID = primitive.Layer != null ? primitive.Layer.GetType().Name : "";
			return new ChartDataEventArgs(primitive, primitive.Row, primitive.Column, value, rowLabel, columnLabel, layerID);
		}
	}
}
