/*
 * The partial UltraChart control pairs a ChartCore, which builds the chart's scene, with a
 * GdiRenderer, which paints it, and holds the appearance objects that its properties expose. A
 * change calls IChartComponent.Invalidate, which marks the core dirty and repaints unless
 * BeginInit has been called without EndInit. OnPaint reads Scene, which sizes the core to the
 * control and draws it, then renders the adornment layer on top. Mouse events ask the core for the
 * primitive under the pointer and pass it to ShowTooltip, which draws the tooltip on the adornment
 * layer or in a separate TooltipWindow.
 */
namespace Infragistics.Win.UltraWinChart {
	using System;
	using System.Collections;
	using System.ComponentModel;
	using System.Data;
	using System.Drawing;
	using System.Windows.Forms;
	using Infragistics.UltraChart.Core;
	using Infragistics.UltraChart.Core.Layers;
	using Infragistics.UltraChart.Core.Primitives;
	using Infragistics.UltraChart.Core.Rendering;
	using Infragistics.UltraChart.Resources;
	using Infragistics.UltraChart.Resources.Appearance;
	using Infragistics.UltraChart.Shared.Styles;

	/// <summary>
	/// A chart control: draws the chart type chosen from the bound data, with titles, axes
	/// and legend, and saves it as an image.
	/// </summary>
	[Designer(typeof(UltraWinChartDesigner))]
	public partial class UltraChart
	{
		internal ChartCore chartCore;
		internal GdiRenderer renderCS;
		/// <summary>
		/// Sized to the number of ChartType members and indexed by a type's integer value; only the
		/// eight slots set in the constructor hold an appearance, the rest stay null.
		/// </summary>
		private ChartTypeAppearance[] chartTypeAppearance = new ChartTypeAppearance[Enum.GetValues(typeof(ChartType)).Length];
		private CompositeChartAppearance _CompositeChart;
		/// <summary>
		/// Stays null until a tooltip is first shown with UseControl, and is disposed and cleared
		/// again in Dispose.
		/// </summary>
		private TooltipWindow tooltip;
		/// <summary>
		/// Its scene is painted after the chart's, so tooltips placed here draw over the chart;
		/// OnResize keeps its bound equal to the control's area.
		/// </summary>
		private AdornmentLayer adornmentLayer;
		/// <summary>
		/// True between BeginInit and EndInit; while it is set, Invalidate still marks the core
		/// dirty but does not repaint.
		/// </summary>
		private bool initializing;

		private DataAppearance data;
		private AxisAppearance axis;
		private TitleAppearance titleTop;
		private TitleAppearance titleLeft;
		private TitleAppearance titleBottom;
		private LegendAppearance legend;
		private WinTooltipAppearance tooltips;
		private ColorAppearance colorAppearance;
		private View3DAppearance view3D;

		public UltraChart()
		{
			// UserPaint with AllPaintingInWmPaint leaves all drawing to OnPaint, and ResizeRedraw
			// repaints the whole chart after every size change.
			this.SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true);

			this.chartCore = new ChartCore(this);
			this.renderCS = new GdiRenderer();
			this.adornmentLayer = new AdornmentLayer(this, this.chartCore);

			this.data = new DataAppearance(this);
			this.axis = new AxisAppearance(this);
			this.titleTop = new TitleAppearance(this);
			this.titleLeft = new TitleAppearance(this);
			this.titleBottom = new TitleAppearance(this);
			this.legend = new LegendAppearance(this);
			this.tooltips = new WinTooltipAppearance(this);
			this.colorAppearance = new ColorAppearance(this);
			this.view3D = new View3DAppearance(this);
			this._CompositeChart = new CompositeChartAppearance(this);

			// GetChartAppearance hands out the pie, doughnut, 3D funnel, 3D pyramid and cone
			// entries from these same slots.
			this.chartTypeAppearance[(int)ChartType.PieChart3D] = new PieChartAppearance(this);
			this.chartTypeAppearance[(int)ChartType.DoughnutChart3D] = new DoughnutChartAppearance(this);
			this.chartTypeAppearance[(int)ChartType.PointChart3D] = new PointChart3DAppearance(this);
			this.chartTypeAppearance[(int)ChartType.FunnelChart] = new FunnelChartAppearance(this);
			this.chartTypeAppearance[(int)ChartType.FunnelChart3D] = new Funnel3DAppearance(this);
			this.chartTypeAppearance[(int)ChartType.PyramidChart] = new PyramidChartAppearance(this);
			this.chartTypeAppearance[(int)ChartType.PyramidChart3D] = new Pyramid3DAppearance(this);
			this.chartTypeAppearance[(int)ChartType.ConeChart3D] = new Cone3DAppearance(this);

			// This runs after chartCore exists, because OnBackColorChanged copies the color into
			// the core.
			this.BackColor = Color.White;
		}

		#region ISupportInitialize

		public void BeginInit()
		{
			this.initializing = true;
		}

		public void EndInit()
		{
			// The flag is cleared first so that the Invalidate below is not held back and
			// repaints.
			this.initializing = false;
			((IChartComponent)this).Invalidate(CacheLevel.LayerLevelCache);
		}

		#endregion ISupportInitialize

		#region Appearances

		/// <summary>
		/// The kind of chart drawn.
		/// </summary>
		[DefaultValue(ChartType.ColumnChart)]
		public ChartType ChartType
		{
			get { return this.chartCore.ChartType; }
			set
			{
				// Invalidating at layer level after the change makes the next Scene read build the
				// new chart type.
				this.chartCore.ChartType = value;
				((IChartComponent)this).Invalidate(CacheLevel.LayerLevelCache);
			}
		}

		/// <summary>
		/// The data source and how its values are ranged.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[TypeConverter(typeof(ExpandableObjectConverter))]
		public DataAppearance Data
		{
			get { return this.data; }
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[TypeConverter(typeof(ExpandableObjectConverter))]
		public AxisAppearance Axis
		{
			get { return this.axis; }
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[TypeConverter(typeof(ExpandableObjectConverter))]
		public TitleAppearance TitleTop
		{
			get { return this.titleTop; }
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[TypeConverter(typeof(ExpandableObjectConverter))]
		public TitleAppearance TitleLeft
		{
			get { return this.titleLeft; }
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[TypeConverter(typeof(ExpandableObjectConverter))]
		public TitleAppearance TitleBottom
		{
			get { return this.titleBottom; }
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[TypeConverter(typeof(ExpandableObjectConverter))]
		public LegendAppearance Legend
		{
			get { return this.legend; }
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[TypeConverter(typeof(ExpandableObjectConverter))]
		public WinTooltipAppearance Tooltips
		{
			get { return this.tooltips; }
		}

		/// <summary>
		/// The scene of the chart at the control's size, built again if anything changed.
		/// </summary>
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public SceneGraph Scene
		{
			get
			{
				// Every read of Scene sizes and draws the core, so OnPaint and HitTest each cause
				// a draw.
				this.chartCore.SetSize(this.Width, this.Height);
				this.chartCore.DrawChart();
				return this.chartCore.SceneGraph;
			}
		}

		#endregion Appearances

		#region IChartComponent

		/// <summary>
		/// Any type without a case below, the axis for instance, gives null.
		/// </summary>
		ChartAppearance IChartComponent.GetChartAppearance(ChartAppearanceTypes type)
		{
			switch (type)
			{
				case ChartAppearanceTypes.Color:
					return this.colorAppearance;
				case ChartAppearanceTypes.Data:
					return this.data;
				case ChartAppearanceTypes.Tooltip:
					return this.tooltips;
				case ChartAppearanceTypes.View3D:
					return this.view3D;
				case ChartAppearanceTypes.Pie:
					return this.chartTypeAppearance[(int)ChartType.PieChart3D];
				case ChartAppearanceTypes.Doughnut:
					return this.chartTypeAppearance[(int)ChartType.DoughnutChart3D];
				case ChartAppearanceTypes.Funnel3D:
					return this.chartTypeAppearance[(int)ChartType.FunnelChart3D];
				case ChartAppearanceTypes.Pyramid3D:
					return this.chartTypeAppearance[(int)ChartType.PyramidChart3D];
				case ChartAppearanceTypes.Cone3D:
					return this.chartTypeAppearance[(int)ChartType.ConeChart3D];
			}
			return null;
		}

		/// <summary>
		/// Marks the chart to be built again and repaints it (once initialization has ended).
		/// </summary>
		void IChartComponent.Invalidate(CacheLevel level)
		{
			// Dirty is set even during initialization, so the first Scene read after EndInit
			// rebuilds the chart.
			this.chartCore.Dirty = true;
			if (!this.initializing)
				this.Invalidate();
		}

		/// <summary>
		/// The inherited properties the chart does not use, hidden by the designer.
		/// </summary>
		object IChartComponent.GetComponentInfo()
		{
			// The entries are inherited property names, passed as strings in an ArrayList.
			return new ArrayList(new string[] { "AutoScroll", "AutoScrollMargin", "AutoScrollMinSize", "BackgroundImage", "BackgroundImageLayout", "ForeColor", "Text" });
		}

		bool IChartComponent.IsDesignMode()
		{
			return this.DesignMode;
		}

		/// <summary>
		/// Binds the sample data shown while the chart is designed: three items of two series.
		/// </summary>
		void IChartComponent.ResetDemoData()
		{
			// The first column holds the item labels and the other two hold one series each, with
			// three rows of values.
			DataTable table = new DataTable("Demo");
			table.Columns.Add("Item", typeof(string));
			table.Columns.Add("Series A", typeof(double));
			table.Columns.Add("Series B", typeof(double));
			table.Rows.Add(new object[] { "Item 1", 3.0, 5.0 });
			table.Rows.Add(new object[] { "Item 2", 6.0, 4.0 });
			table.Rows.Add(new object[] { "Item 3", 8.0, 7.0 });
			this.data.DataSource = table;
			this.data.DataBind();
		}

		#endregion IChartComponent

		#region Painting

		protected override void OnPaint(PaintEventArgs e)
		{
			// The chart scene is drawn first and the adornment scene second, so tooltips on the
			// adornment layer appear on top.
			this.renderCS.Render(e.Graphics, this.Scene);
			this.renderCS.Render(e.Graphics, this.adornmentLayer.Scene);
		}

		protected override void OnBackColorChanged(EventArgs e)
		{
			base.OnBackColorChanged(e);
			this.chartCore.BackColor = this.BackColor;
			this.Invalidate();
		}

		protected override void OnResize(EventArgs e)
		{
			base.OnResize(e);
			// The adornment layer's bound is kept equal to the control's area at the origin.
			this.adornmentLayer.OuterBound = new Rectangle(0, 0, this.Width, this.Height);
		}

		#endregion Painting

		#region Tooltips

		protected override void OnMouseMove(MouseEventArgs e)
		{
			base.OnMouseMove(e);
			if (this.tooltips.Display == TooltipDisplay.MouseMove)
				this.ShowTooltip(e.Location, this.chartCore.GetChartPrimitiveFromPoint(e.Location));
		}

		protected override void OnMouseClick(MouseEventArgs e)
		{
			base.OnMouseClick(e);
			if (this.tooltips.Display == TooltipDisplay.MouseClick)
				this.ShowTooltip(e.Location, this.chartCore.GetChartPrimitiveFromPoint(e.Location));
		}

		protected override void OnMouseLeave(EventArgs e)
		{
			base.OnMouseLeave(e);
			// A null primitive leaves the tooltip layer unfilled, which hides the tooltip when the
			// pointer leaves the control.
			this.ShowTooltip(Point.Empty, null);
		}

		/// <summary>
		/// Shows the tooltip of the data item the primitive draws next to the point, in a window
		/// of its own with UseControl, else on the adornment layer. Hides it for no primitive,
		/// one without tooltip or an empty text.
		/// </summary>
		private void ShowTooltip(Point point, Primitive primitive)
		{
			// Cleared on every call, so the adornment layer never holds more than the current
			// tooltip.
			this.adornmentLayer.Scene.Clear();
			TooltipLayer layer = new TooltipLayer(this, this.chartCore);
			SceneGraph scene = new SceneGraph();
			// A primitive without the Tooltip capability leaves the scene unfilled.
			if (primitive != null && (primitive.Caps & PCaps.Tooltip) != 0)
				layer.FillSceneGraph(scene, primitive);
			if (layer.Text.Length > 0)
			{
				// For a 400 by 300 control, a 100 by 40 tooltip and a point at (350, 280): x is
				// Min(366, 300) = 300; 280 + 16 + 40 = 336 exceeds 300, so y is 280 − 40 − 4 =
				// 236.
				Size size = layer.OuterBound.Size;
				// Above the point where it does not fit below, so it never lies under the pointer.
				Point location = new Point(Math.Min(point.X + 16, this.Width - size.Width),
					point.Y + 16 + size.Height <= this.Height ? point.Y + 16 : point.Y - size.Height - 4);
				if (this.tooltips.UseControl)
				{
					if (this.tooltip == null)
					{
						this.tooltip = new TooltipWindow(this.renderCS);
						// The window belongs to the parent's controls, so its bounds below are the
						// control's position plus the tooltip location.
						this.Parent.Controls.Add(this.tooltip);
					}
					this.tooltip.Scene = scene;
					this.tooltip.Text = layer.Text;
					this.tooltip.Bounds = new Rectangle(this.Left + location.X, this.Top + location.Y, size.Width, size.Height);
					this.tooltip.BringToFront();
					this.tooltip.Invalidate();
				}
				else
				{
					// Only Box and Text primitives are shifted by the location; a primitive of any
					// other type is added where the layer put it.
					foreach (Primitive p in scene)
					{
						if (p is Box)
							((Box)p).rect.Offset(location);
						else if (p is Text)
							((Text)p).bounds.Offset(location);
						this.adornmentLayer.Scene.Add(p);
					}
				}
			}
			// The window is hidden when there is no text, and also when the tooltip is drawn on
			// the adornment layer instead.
			if (this.tooltip != null)
				this.tooltip.Visible = layer.Text.Length > 0 && this.tooltips.UseControl;
			// Repainting shows the adornment layer as it now stands, with or without a tooltip.
			this.Invalidate();
		}

		#endregion Tooltips

		#region SaveTo

		/// <summary>
		/// Saves the chart at the control's size in an image format.
		/// </summary>
		public virtual void SaveTo(System.IO.Stream stream, System.Drawing.Imaging.ImageFormat format)
		{
			// The control's current Size is the size of the saved image.
			this.SaveTo(stream, format, this.Size, SizeF.Empty);
		}

		#endregion SaveTo

		#region Hit testing

		/// <summary>
		/// The first primitive of the scene of the type, at the row and column (and, when given,
		/// that primitive or value), with its outline and a point inside it that hit tests back.
		/// </summary>
		private ReverseHitTest HitTest(int row, int column, Primitive prim, object val, Type primitiveType)
		{
			// Reading Scene here draws the chart again before the search.
			foreach (Primitive p in this.Scene)
			{
				if (!primitiveType.IsInstanceOfType(p) || p.Row != row || p.Column != column)
					continue;
				// A null prim or val applies no filter, so only the type, row and column have to
				// match.
				if ((prim != null && p != prim) || (val != null && !val.Equals(p.Value)))
					continue;
				ReverseHitTest hit = new ReverseHitTest(GetHull(p), p);
				// The center of the hull is the first exclusive point, which is then handed to
				// ResolveExclusivePoint.
				hit.ExclusivePoint = hit.Center;
				this.ResolveExclusivePoint(hit);
				return hit;
			}
			return null;
		}

		private static Point[] GetHull(Primitive p)
		{
			Rectangle r;
			if (p is Path)
			{
				// Every path point is rounded to whole pixels in path order, Bezier control points
				// included.
				PointF[] points = ((Path)p).GraphicsPath.PathPoints;
				Point[] hull = new Point[points.Length];
				for (int i = 0; i < points.Length; i++)
					hull[i] = Point.Round(points[i]);
				return hull;
			}
			if (p is Line)
				return new Point[] { ((Line)p).p1, ((Line)p).p2 };
			if (p is Box)
				r = ((Box)p).rect;
			else if (p is Ellipse)
				r = ((Ellipse)p).GetBounds();
			else if (p is Text)
				r = ((Text)p).GetActualBounds();
			else if (p is PointSet)
				return ((PointSet)p).points;
			else
				return new Point[0];
			// The corners of the bounds, in the order top-left, top-right, bottom-right,
			// bottom-left.
			return new Point[] { new Point(r.Left, r.Top), new Point(r.Right, r.Top), new Point(r.Right, r.Bottom), new Point(r.Left, r.Bottom) };
		}

		/// <summary>
		/// The paths of the scene drawn for the same data item (row and column) as the path.
		/// </summary>
		private ArrayList FindHighlightedPrimitives(Path path)
		{
			ArrayList paths = new ArrayList();
			// This reads the core's scene graph as it stands, without drawing it again as Scene
			// does.
			foreach (Primitive p in this.chartCore.SceneGraph)
			{
				if (p is Path && p.Row == path.Row && p.Column == path.Column)
					paths.Add(p);
			}
			return paths;
		}

		#endregion Hit testing

		protected override void Dispose(bool disposing)
		{
			// The tooltip window is disposed only when disposing is true; clearing the field makes
			// a later ShowTooltip create a new one.
			if (disposing && this.tooltip != null)
			{
				this.tooltip.Dispose();
				this.tooltip = null;
			}
			base.Dispose(disposing);
		}
	}

	/// <summary>
	/// A small window showing a tooltip scene over the chart.
	/// </summary>
	internal class TooltipWindow : Control
	{
		private GdiRenderer renderer;
		/// <summary>
		/// Starts as an empty scene, so painting before any tooltip is set draws nothing.
		/// </summary>
		private SceneGraph scene = new SceneGraph();

		internal TooltipWindow(GdiRenderer renderer)
		{
			this.renderer = renderer;
			this.SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint | ControlStyles.OptimizedDoubleBuffer, true);
		}

		internal SceneGraph Scene
		{
			get { return this.scene; }
			// ShowTooltip replaces the whole scene on each call rather than adding to it.
			set { this.scene = value; }
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			this.renderer.Render(e.Graphics, this.scene);
		}
	}
}
