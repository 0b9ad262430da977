namespace Infragistics.Win.UltraWinChart {
	using System;	
	using System.Collections;
	using System.ComponentModel;
	using System.ComponentModel.Design;
	using System.Drawing;
	using System.Drawing.Design;
	using System.IO;
	using System.Text;
	using System.Web.UI;
	using System.Windows.Forms;
	using Infragistics.UltraChart.Core;
	using Infragistics.UltraChart.Core.Util;
	using Infragistics.UltraChart.Data;
	using Infragistics.UltraChart.Data.Series;
	using Infragistics.UltraChart.Resources;
	using Infragistics.UltraChart.Resources.Appearance;
	using Infragistics.UltraChart.Resources.Editor;
	using Infragistics.UltraChart.Render;
	using Infragistics.UltraChart.Shared.Events;
	using Infragistics.UltraChart.Shared.Styles;
	using Infragistics.Win.UltraWinChart.WinChartHelper;
	using Infragistics.Win.UltraWinChart.WinChartHelper.Shared;

	public partial class UltraChart : System.Windows.Forms.UserControl, Infragistics.UltraChart.Resources.IChartComponent, ISupportInitialize, ISupportPresetSerialization, IUltraLicensedComponent 
	{
		#region HitTest

		// internal test function to determine appropriate highlight hull


		private ReverseHitTest HitTest(int row, int column, Infragistics.UltraChart.Core.Primitives.Primitive prim, object val) {
			// Delegates to the overload with the base Primitive type, so primitives of any type
			// can match.
			return this.HitTest(row, column, prim, val, typeof(Infragistics.UltraChart.Core.Primitives.Primitive));
		}

		private void ResolveExclusivePoint(ReverseHitTest hit) {
			// A single-point hull whose center lies outside the adornment clip is clamped one
			// pixel inside the clip edges. Example: center X 500 with clip Left 0 and Right 400
			// gives X 399.
			if (hit.Hull.Length == 1 && !Geometry.PointInsideRectangle(hit.Center, adornmentLayer.ClipBounds)) {
				hit.ExclusivePoint = new Point(Math.Min(Math.Max(hit.Center.X, adornmentLayer.ClipBounds.Left + 1), adornmentLayer.ClipBounds.Right - 1),
					Math.Min(Math.Max(hit.Center.Y, adornmentLayer.ClipBounds.Top + 1), adornmentLayer.ClipBounds.Bottom - 1));
			}

			// The remaining probes run only when the hull center does not resolve back to this
			// primitive. If the center already hits it, ExclusivePoint is left as it is.
			if (chartCore.GetChartPrimitiveFromPoint(hit.Center) != hit.Primitive) {
				// If we have an elliptic type then pick a point close to the center of the ellipse (in each direction)
				// and test if it resolves to the corresponding primitive.

				if (hit.Primitive is Infragistics.UltraChart.Core.Primitives.Ellipse) {
					Infragistics.UltraChart.Core.Primitives.Ellipse ellipsePrim = ((Infragistics.UltraChart.Core.Primitives.Ellipse)hit.Primitive);
					Point center = ellipsePrim.GetCenterPoint();
					// The offsets are half of p2 minus one pixel, so each probe stays just inside
					// the ellipse edge. Example: p2 (40, 20) gives offsets 19 and 9 around the
					// center.
					int halfMinusOneHeight = ellipsePrim.p2.Y / 2 - 1;
					int halfMinusOneWidth = ellipsePrim.p2.X / 2 - 1;

					// The probes are tested in order north, east, south, west. Each one that hits
					// overwrites the previous result, so the last matching direction wins.
					Point north = new Point(center.X, center.Y - halfMinusOneHeight);
					if (chartCore.GetChartPrimitiveFromPoint(north) == hit.Primitive) {
						hit.ExclusivePoint = north;
					}

					Point east = new Point(center.X + halfMinusOneWidth, center.Y);
					if (chartCore.GetChartPrimitiveFromPoint(east) == hit.Primitive) {
						hit.ExclusivePoint = east;
					}

					Point south = new Point(center.X, center.Y + halfMinusOneHeight);
					if (chartCore.GetChartPrimitiveFromPoint(south) == hit.Primitive) {
						hit.ExclusivePoint = south;
					}

					Point west = new Point(center.X - halfMinusOneWidth, center.Y);
					if (chartCore.GetChartPrimitiveFromPoint(west) == hit.Primitive) {
						hit.ExclusivePoint = west;
					}
				}

				// Paths have 3 or more points, one for the inner point, subsequent ones for outline (may
				// be skipped for higher value ones (spline)

				if (hit.Primitive is Infragistics.UltraChart.Core.Primitives.Path) {
					Infragistics.UltraChart.Core.Primitives.Path path = hit.Primitive as Infragistics.UltraChart.Core.Primitives.Path;

					// A point found on an earlier pass is cached on the path and reused, which
					// skips the vertex scan.
					if (path.ExclusivePoint != Point.Empty) {
						hit.ExclusivePoint = path.ExclusivePoint;
						return;
					}

					ArrayList highlightedPrimitives = FindHighlightedPrimitives(path);
					foreach (Infragistics.UltraChart.Core.Primitives.Path p in highlightedPrimitives) {
						PointF[] points = p.GraphicsPath.PathPoints;
						for (int i = 0; i < points.Length; i++) {
							Point point = RoundCoordinates(points, i);
							Infragistics.UltraChart.Core.Primitives.Primitive resolved = chartCore.GetChartPrimitiveFromPoint(point);
							// A vertex is accepted when the primitive there has the same Row and
							// Column, not only when it is the same object. This lets any path
							// highlighted with this one count as a hit.
							if (resolved != null
								&& resolved.Column == path.Column
								&& resolved.Row == path.Row) {

								hit.ExclusivePoint = point;
								// The found point is cached on every highlighted path, so later
								// hit tests for any of them return at the cached point without
								// scanning.
								foreach (Infragistics.UltraChart.Core.Primitives.Path path2 in highlightedPrimitives) {
									path2.ExclusivePoint = point;
								}

								return;
							}
						}
					}

				} else if (hit.Primitive is Infragistics.UltraChart.Core.Primitives.Box) {
					Infragistics.UltraChart.Core.Primitives.Box boxPrim = (Infragistics.UltraChart.Core.Primitives.Box)hit.Primitive;

					// The corners are inset one pixel, because the rect's own edge pixels may
					// resolve to a neighbour. As with the ellipse, the last corner that hits wins,
					// in the order NW, NE, SE, SW.
					Point northWest = new Point(boxPrim.rect.Left + 1, boxPrim.rect.Top + 1);
					if (chartCore.GetChartPrimitiveFromPoint(northWest) == hit.Primitive) {
						hit.ExclusivePoint = northWest;
					}

					Point northEast = new Point(boxPrim.rect.Right - 1, boxPrim.rect.Top + 1);
					if (chartCore.GetChartPrimitiveFromPoint(northEast) == hit.Primitive) {
						hit.ExclusivePoint = northEast;
					}

					Point southEast = new Point(boxPrim.rect.Right - 1, boxPrim.rect.Bottom - 1);
					if (chartCore.GetChartPrimitiveFromPoint(southEast) == hit.Primitive) {
						hit.ExclusivePoint = southEast;
					}

					Point southWest = new Point(boxPrim.rect.Left + 1, boxPrim.rect.Bottom - 1);
					if (chartCore.GetChartPrimitiveFromPoint(southWest) == hit.Primitive) {
						hit.ExclusivePoint = southWest;
					}
				}
			}
		}

		/// <summary>
		/// Rounds one vertex of a closed polygon to whole pixels, rounding toward the inside.
		/// Neighbours wrap around, so index 0 pairs with the last point. A negative index is not
		/// rejected here and throws from the array access instead.
		/// </summary>
		private Point RoundCoordinates(PointF[] points, int index) {
			if (index > points.Length - 1) {
				throw new System.ArgumentException("Index out of PointF array.", "index");
			}

			Point p = new Point(0, 0);
			PointF prev, next;

			PointF exact = points[index];


			if (index == 0) {
				prev = points[points.Length-1];
			} else {
				prev = points[index-1];
			}

			if (index == points.Length - 1) {
				next = points[0];
			} else {
				next = points[index+1];
			}

			// The midpoint of the two neighbours stands in for the polygon interior. Example:
			// exact (10.6, 4.2), prev (0, 0), next (20, 10). The average is (10, 5), so X floors
			// to 10 and Y ceils to 5, and both move toward the inside.
			PointF average = new PointF((prev.X + next.X) / 2, (prev.Y + next.Y) / 2);

			if (exact.X > average.X) {
				p.X = (int)Math.Floor(exact.X);
			} else {
				p.X = (int)Math.Ceiling(exact.X);
			}
			if (exact.Y > average.Y) {
				p.Y = (int)Math.Floor(exact.Y);
			} else {
				p.Y = (int)Math.Ceiling(exact.Y);
			}
			return p;
		}

		#endregion

		#region Event, Property Wrappers

		/// <summary>
		/// Event that allows user to customize rendering for chart items.
		/// </summary>
		public event ChartDrawItemEventHandler ChartDrawItem { 
			add {
				renderCS.ChartDrawItem += value;
			}
			remove {
				renderCS.ChartDrawItem -= value;
			}
		}

		[Infragistics.UltraChart.Resources.LocalizedDescription("SR_20053_4")]
		[Editor( "Infragistics.UltraChart.Resources.Editor.SeriesCollectionEditor, Infragistics.Win.UltraChart.v6.2.Design, Version=6.2.20062.34, Culture=neutral, PublicKeyToken=7dd5c3163f2cd0cb", typeof( UITypeEditor ) )]
		[DesignerSerializationVisibility( DesignerSerializationVisibility.Hidden )]
		[PersistenceMode( PersistenceMode.InnerProperty )]
		public SeriesCollection Series
		{
			get
			{
				// Series is read-only and always comes from the current CompositeChart appearance.
				// Replacing CompositeChart therefore changes which collection this returns.
				return _CompositeChart.Series;
			}
		}

		[Infragistics.UltraChart.Resources.LocalizedDescription("SR_20053_5")]
		[DesignerSerializationVisibility( DesignerSerializationVisibility.Content )]
		[TypeConverter( typeof( ExpandableObjectConverter ) )]
		[PersistenceMode( PersistenceMode.InnerProperty )]
		public CompositeChartAppearance CompositeChart
		{
			get
			{				
				return _CompositeChart;
			}
			set
			{
				// Null is ignored and the existing appearance is kept. SetComponent runs before
				// the field is assigned, so the new value is bound to this chart first.
				if( value == null )
					return;

				value.SetComponent(this);

				_CompositeChart = value;
			}
		}

		#endregion Event, Property Wrappers

		#region Manage Chart Types

		/// <summary>
		/// PointChart3D property/methods for CodeDOM serialization (ECLR)
		/// </summary>        
		[TypeConverter(typeof(ExpandableObjectConverter))]
		[PersistenceMode(PersistenceMode.InnerProperty)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[Infragistics.UltraChart.Resources.LocalizedDescription("SR_20062_54")]
		public PointChart3DAppearance PointChart3D 
		{
			get 
			{
				return (PointChart3DAppearance)chartTypeAppearance[(int)(ChartType.PointChart3D)];
			}
			set 
			{
				// Null resets the property to a fresh appearance bound to this chart, so the
				// getter never returns null once it has been set. The cache is invalidated so the
				// layers redraw with the new appearance.
				if (value == null)
				{
					value = new PointChart3DAppearance(this);
				}

				// The slot index is the ChartType enum value. The array must be large enough for
				// every chart type value.
				chartTypeAppearance[(int)(ChartType.PointChart3D)] = value;
				chartTypeAppearance[(int)(ChartType.PointChart3D)].SetComponent(this);

				((IChartComponent)this).Invalidate(CacheLevel.LayerLevelCache);
			}
		}
		[EditorBrowsable(EditorBrowsableState.Never)] // IDE hook for reset functionallity
		protected virtual bool ShouldSerializePointChart3D()
		{
			return this.PointChart3D.ShouldSerialize();
		}
		[EditorBrowsable(EditorBrowsableState.Never)] // IDE hook for reset functionallity
		public virtual void ResetPointChart3D()
		{
			this.PointChart3D.Reset();
		}

		/// <summary>
		/// FunnelChart property/methods for CodeDOM serialization (ECLR)
		/// </summary>        
		[TypeConverter(typeof(ExpandableObjectConverter))]
		[PersistenceMode(PersistenceMode.InnerProperty)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[Infragistics.UltraChart.Resources.LocalizedDescription("SR_20062_47")]
		public FunnelChartAppearance FunnelChart 
		{
			get 
			{
				return (FunnelChartAppearance)chartTypeAppearance[(int)(ChartType.FunnelChart)];
			}
			set 
			{
				if (value == null)
				{
					value = new FunnelChartAppearance(this);
				}

				chartTypeAppearance[(int)(ChartType.FunnelChart)] = value;
				value.SetComponent(this);

				((IChartComponent)this).Invalidate(CacheLevel.LayerLevelCache);
			}
		}
		[EditorBrowsable(EditorBrowsableState.Never)] // IDE hook for reset functionallity
		protected virtual bool ShouldSerializeFunnelChart() 
		{
			return this.FunnelChart.ShouldSerialize();
		}
		[EditorBrowsable(EditorBrowsableState.Never)] // IDE hook for reset functionallity
		public virtual void ResetFunnelChart() 
		{
			this.FunnelChart.Reset();
		}

		/// <summary>
		/// FunnelChart3D property/methods for CodeDOM serialization (ECLR)
		/// </summary>        
		[TypeConverter(typeof(ExpandableObjectConverter))]
		[PersistenceMode(PersistenceMode.InnerProperty)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[Infragistics.UltraChart.Resources.LocalizedDescription("SR_20062_48")]
		public Funnel3DAppearance FunnelChart3D
		{
			get 
			{
				return (Funnel3DAppearance)chartTypeAppearance[(int)(ChartType.FunnelChart3D)];
			}
			set 
			{
				if (value == null)
				{
					value = new Funnel3DAppearance(this);
				}

				chartTypeAppearance[(int)(ChartType.FunnelChart3D)] = value;
				chartTypeAppearance[(int)(ChartType.FunnelChart3D)].SetComponent(this);

				((IChartComponent)this).Invalidate(CacheLevel.LayerLevelCache);
			}
		}
		[EditorBrowsable(EditorBrowsableState.Never)] // IDE hook for reset functionallity
		protected virtual bool ShouldSerializeFunnelChart3D() 
		{
			return this.FunnelChart3D.ShouldSerialize();
		}
		[EditorBrowsable(EditorBrowsableState.Never)] // IDE hook for reset functionallity
		public virtual void ResetFunnelChart3D() 
		{
			this.FunnelChart3D.Reset();
		}

		/// <summary>
		/// PyramidChart property/methods for CodeDOM serialization (ECLR)
		/// </summary>        
		[TypeConverter(typeof(ExpandableObjectConverter))]
		[PersistenceMode(PersistenceMode.InnerProperty)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[Infragistics.UltraChart.Resources.LocalizedDescription("SR_20062_49")]
		public PyramidChartAppearance PyramidChart 
		{
			get 
			{
				return (PyramidChartAppearance)chartTypeAppearance[(int)(ChartType.PyramidChart)];
			}
			set 
			{
				if (value == null)
				{
					value = new PyramidChartAppearance(this);
				}

				chartTypeAppearance[(int)(ChartType.PyramidChart)] = value;
				chartTypeAppearance[(int)(ChartType.PyramidChart)].SetComponent(this);

				((IChartComponent)this).Invalidate(CacheLevel.LayerLevelCache);
			}
		}
		[EditorBrowsable(EditorBrowsableState.Never)] // IDE hook for reset functionallity
		protected virtual bool ShouldSerializePyramidChart() 
		{
			return this.PyramidChart.ShouldSerialize();
		}
		[EditorBrowsable(EditorBrowsableState.Never)] // IDE hook for reset functionallity
		public virtual void ResetPyramidChart() 
		{
			this.PyramidChart.Reset();
		}

		/// <summary>
		/// PyramidChart3D property/methods for CodeDOM serialization (ECLR)
		/// </summary>        
		[TypeConverter(typeof(ExpandableObjectConverter))]
		[PersistenceMode(PersistenceMode.InnerProperty)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[Infragistics.UltraChart.Resources.LocalizedDescription("SR_20062_50")]
		public Pyramid3DAppearance PyramidChart3D
		{
			get 
			{
				return (Pyramid3DAppearance)chartTypeAppearance[(int)(ChartType.PyramidChart3D)];
			}
			set 
			{
				if (value == null)
				{
					value = new Pyramid3DAppearance(this);
				}

				chartTypeAppearance[(int)(ChartType.PyramidChart3D)] = value;
				chartTypeAppearance[(int)(ChartType.PyramidChart3D)].SetComponent(this);

				((IChartComponent)this).Invalidate(CacheLevel.LayerLevelCache);
			}
		}
		[EditorBrowsable(EditorBrowsableState.Never)] // IDE hook for reset functionallity
		protected virtual bool ShouldSerializePyramidChart3D() 
		{
			return this.PyramidChart3D.ShouldSerialize();
		}
		[EditorBrowsable(EditorBrowsableState.Never)] // IDE hook for reset functionallity
		public virtual void ResetPyramidChart3D() 
		{
			this.PyramidChart3D.Reset();
		}

		/// <summary>
		/// ConeChart3D property/methods for CodeDOM serialization (ECLR)
		/// </summary>        
		[TypeConverter(typeof(ExpandableObjectConverter))]
		[PersistenceMode(PersistenceMode.InnerProperty)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[Infragistics.UltraChart.Resources.LocalizedDescription("SR_20062_51")]
		public Cone3DAppearance ConeChart3D
		{
			get 
			{
				return (Cone3DAppearance)chartTypeAppearance[(int)(ChartType.ConeChart3D)];
			}
			set 
			{
				if (value == null)
				{
					value = new Cone3DAppearance(this);
				}

				chartTypeAppearance[(int)(ChartType.ConeChart3D)] = value;
				chartTypeAppearance[(int)(ChartType.ConeChart3D)].SetComponent(this);

				((IChartComponent)this).Invalidate(CacheLevel.LayerLevelCache);
			}
		}
		[EditorBrowsable(EditorBrowsableState.Never)] // IDE hook for reset functionallity
		protected virtual bool ShouldSerializeConeChart3D() 
		{
			return this.ConeChart3D.ShouldSerialize();
		}
		[EditorBrowsable(EditorBrowsableState.Never)] // IDE hook for reset functionallity
		public virtual void ResetConeChart3D() 
		{
			this.ConeChart3D.Reset();
		}

		#endregion Manage Chart Types

		public virtual void BringToFront()
		{
			base.BringToFront();

			// The tooltip is raised after the control so it stays above it.
			if(null!=tooltip)
				tooltip.BringToFront();
		}

        #region Stream Rendering

		RenderingType IChartComponent.RenderingType
		{
			get
			{
				// Flash is checked before SVG. These containers are only non-null while SaveTo is
				// running, so outside an export this always reports Image.
				if ( this.renderCS != null )
				{
					if ( this.renderCS.FlashContainer != null )
						return RenderingType.Flash;
					else if ( this.renderCS.SvgContainer != null )
						return RenderingType.Svg;
				}

				return RenderingType.Image;
			}
		}

		#endregion Stream Rendering

        #region SaveTo

        /// <summary>
		/// Saves the chart to a stream
		/// </summary>
		/// <param name="stream">The stream in which to save the chart</param>
		/// <param name="renderingType">The rendering type</param>
		public virtual void SaveTo(System.IO.Stream stream, RenderingType renderingType)
		{
			// The Dirty flag is saved here and put back after the switch, so exporting does not
			// change whether the chart is redrawn on screen.
			bool dirty = chartCore.Dirty;

			switch(renderingType)
			{
					//If we are writting to an SVG or Flash file we need to redraw the chart
				case RenderingType.Flash:
					// The renderer is locked so no other render can pick up the temporary Flash
					// container. The container is cleared afterwards, so RenderingType reports
					// Image again. If an exception is thrown, the container stays set.
					lock (renderCS)
					{
						renderCS.FlashContainer = new Infragistics.UltraChart.Render.FlashContainer();
						renderCS.FlashContainer.CreateFile(null, this, base.Width, base.Height, null);
						renderCS.RenderChart(this.Scene, base.Width, base.Height);
						renderCS.FlashContainer.CloseFile(stream, this);
						renderCS.FlashContainer = null;
					}
					break;
				case RenderingType.Svg:
					// This follows the same pattern as the Flash case: set the SVG container,
					// render at the control size, close the file, then clear the container.
					lock (renderCS)
					{
						renderCS.SvgContainer = new Infragistics.UltraChart.Render.SvgContainer();
						renderCS.SvgContainer.CreateFile(stream, null, this, base.Width, base.Height, null, null);
						renderCS.RenderChart(this.Scene, base.Width, base.Height);
						renderCS.SvgContainer.CloseFile(false);
						renderCS.SvgContainer = null;
					}
					break;
				default:
					// Any other rendering type is saved as a BMP image.
					this.SaveTo( stream, System.Drawing.Imaging.ImageFormat.Bmp );
					break;
			}
			chartCore.Dirty = dirty;
		}

		public virtual void SaveTo( System.IO.Stream stream, System.Drawing.Imaging.ImageFormat format, Size imageSize, SizeF resolution )
		{
			// The core is resized to the export size for drawing, then put back to the control
			// size. If anything in between throws, the size is not restored and ResumeLayout is
			// not called.
			this.SuspendLayout();
			chartCore.SetSize( imageSize.Width, imageSize.Height );
			chartCore.DrawChart();
			renderCS.RenderChart( chartCore.SceneGraph, imageSize, resolution );
			renderCS.GetImage().Save( stream, format );
			chartCore.SetSize(base.Width, base.Height);
			this.ResumeLayout();
		}

		#endregion SaveTo

	}   // - - end of UltraChart class - - ;


	/// <summary>
	/// Holds a primitive's highlight hull, its averaged center, and a point inside it that resolves
	/// back to the same primitive.
	/// </summary>
	public class ReverseHitTest {
		
		public ReverseHitTest(Point[] hull, Infragistics.UltraChart.Core.Primitives.Primitive p) {
			this.Primitive = p;
			this.Hull = hull;
		}

		private Point[] _Hull;
		private Infragistics.UltraChart.Core.Primitives.Primitive _Primitive;
		private Point _Center;
		private Point _ExclusivePoint;

		public Point[] Hull {
			get {
				return _Hull; }
			set {
				_Hull = value;

				// Center is the integer average of the hull points, and integer division
				// truncates. Example: (0,0), (3,0), (3,3) gives (2,1). A null or empty hull leaves
				// the previous Center unchanged.
				if (_Hull != null && _Hull.Length > 0) {
					_Center = Point.Empty;
					foreach (Point p in _Hull) {
						_Center.X += p.X;
						_Center.Y += p.Y;
					}

					_Center.X /= _Hull.Length;
					_Center.Y /= _Hull.Length;
				}
			}
		}

		public Infragistics.UltraChart.Core.Primitives.Primitive Primitive {
			get {
				return _Primitive; }
			set {
				_Primitive = value; }
		}

		public Point Center {
			get {
				return _Center; }
			set {
				_Center = value; }
		}

		public Point ExclusivePoint {
			get {
				return _ExclusivePoint; }
			set {
				_ExclusivePoint = value; }
		}
	}   // end - - class ReverseHitTest - - #




	/// <summary>
	/// UltraChart Designer class
	/// </summary>
	public class UltraWinChartDesigner : System.Windows.Forms.Design.ControlDesigner {
		/// <summary>
		/// Default Contructor 
		/// </summary>
		public UltraWinChartDesigner()
		{
		}

		protected override void PostFilterProperties(IDictionary properties) {
			
			// Properties named by the component are hidden in the property grid before the base
			// filtering runs. Names are compared through ToString.
			ArrayList names = (ArrayList)((IChartComponent)this.Component).GetComponentInfo();
			
			if (null!=names) {
				
				foreach (object name in names) 
				{
					if (properties.Contains(name.ToString())) {
						properties.Remove(name.ToString());
					}
				}
			}
			
			base.PostFilterProperties (properties);
			
		}

		/// <summary>
		/// Gets the design-time action lists supported by the designer.
		/// </summary>
		public override DesignerVerbCollection Verbs
		{
			get
			{
				DesignerVerbCollection verbs = new DesignerVerbCollection();
				verbs.AddRange(base.Verbs);
				
				verbs.Add(new DesignerVerb(Infragistics.UltraChart.Resources.SR.GetString("UltraComponentDesignerVerbAbout"), new EventHandler(ShowAboutBox)));
				verbs.Add(new DesignerVerb(Infragistics.UltraChart.Resources.SR.GetString("Verb_ChartWizard"), new EventHandler(VerbChartWiz)));
				return verbs;
			}
		}

		public void ShowAboutBox(object sender, EventArgs e)
		{
			IUltraLicensedComponent ulc = this.Control as IUltraLicensedComponent;
			if (null!=ulc)
			{
				Infragistics.Win.UltraWinChart.WinChartHelper.Shared.AboutDialog ad = new Infragistics.Win.UltraWinChart.WinChartHelper.Shared.AboutDialog(ulc);
				ad.ShowDialog();
				ad.Dispose();
			}
		}

		public void VerbChartWiz(object o, EventArgs e)
		{
			ShowChartWizard(false);
		}
		internal void ShowChartWizard(bool outOfBox) {
			// Present the new and improved "one ok" wizard
			ChartWizardProxy ueType = 
				new ChartWizardProxy("Infragistics.Win.UltraChart.v6.2.Design, Version=6.2.20062.34, Culture=neutral, PublicKeyToken=7dd5c3163f2cd0cb");
			
			// When ueType is null, the Message access in this branch throws.
			if (null == ueType || ueType.Error) 
			{					
				MessageBox.Show(string.Format(Infragistics.UltraChart.Resources.SR.GetString("Message_4949"),ueType.Message));		
			} 
			else 
			{															
				ueType.Component = this.Component;
				ueType.ShowDialog(this.Component as IChartComponent, outOfBox);
			}
			if (null!=ueType) 
			{
				ueType.Dispose();
				ueType = null;
			}
		}

		public override void OnSetComponentDefaults() {
			base.OnSetComponentDefaults();

			// Defaults are applied only once the control can be drawn. If it has no parent yet,
			// this waits for ParentChanged; otherwise it waits for the first Paint. Each handler
			// detaches itself so the preset and wizard run only once.
			if (Control.Parent == null) {
				Control.ParentChanged += new EventHandler(OnControlParentChanged);
			} else {
				Control.Paint += new PaintEventHandler(OnControlPaint);
			}
		}

		#region OnSetComponentDefaults Helpers

		private void OnControlPaint(object sender, PaintEventArgs e) {
			// The handler is removed before the wizard opens, because the modal dialog could
			// trigger another paint and run this again.
			Control.Paint -= new PaintEventHandler(OnControlPaint);
			this.LoadDefaultPreset();
			this.ShowChartWizard(true);
			
		}
		
		private void OnControlParentChanged(object sender, EventArgs e) {
			Control.ParentChanged -= new EventHandler(OnControlParentChanged);
			this.LoadDefaultPreset();
			this.ShowChartWizard(true);
		}

		private void LoadDefaultPreset() {
			DefaultPresetProxy defaultPreset = new DefaultPresetProxy("Infragistics.Win.UltraChart.v6.2.Design, Version=6.2.20062.34, Culture=neutral, PublicKeyToken=7dd5c3163f2cd0cb");

			// If the design assembly fails to load, the preset is skipped without raising an
			// error.
			if (defaultPreset != null && !defaultPreset.Error) {
				defaultPreset.LoadDefaultPreset(this.Component as UltraChart);
			}
		}

		#endregion
	}   // end - - class UltraWinChartDesigner - - #

}




namespace Infragistics.UltraChart.Core
{
	using System;
	using System.Collections;
	using System.Text;
	using System.Drawing;
	using Infragistics.UltraChart.Shared.Styles;
	using Infragistics.UltraChart.Core.Primitives;

	
	/// <summary>
	/// Represent Scale to Window.  Operation on map is Add/Divide.  Ruler type is Linear
	/// </summary>
	public interface IScrollScaleWindow
	{
		double Scroll
		{
			get;
			set;
		}
		double Scale
		{
			get;
			set;
		}

		object Minimum
		{
			get;
			set;
		}
		object Maximum
		{
			get;
			set;
		}
		/// <summary>
		/// Range of data. (max-min)
		/// </summary>
		object TotalRange
		{
			get;
		}

		/// <summary>
		/// Window Minimum.
		/// </summary>
		object WindowMinimum
		{
			get;
			set;
		}
		/// <summary>
		/// Window Maximum.
		/// </summary>
		object WindowMaximum
		{
			get;
			set;
		}
		/// <summary>
		/// Range of Window. (max-min)
		/// </summary>
		object WindowRange
		{
			get;
		}
	}

	public interface IMapLog
	{
		double LogBase
		{
			get;
			set;
		}
		/// <summary>
		/// Range of data.
		/// </summary>
		double Exponent_min
		{
			get;
		}
		/// <summary>
		/// Window Maximum or Maximum.
		/// </summary>
		double Exponent_max
		{
			get;
		}
		/// <summary>
		/// Range of data. (exp.max-exp.min)
		/// </summary>
		double Exponent_Range
		{
			get;
		}

		/// <summary>
		/// Window Minimum.
		/// </summary>
		double ExponentWindowMin
		{
			get;
		}
		/// <summary>
		/// Window Maximum.
		/// </summary>
		double ExponentWindowMax
		{
			get;
		}
		/// <summary>
		/// Range of Window. (exp.max-exp.min)
		/// </summary>
		double ExponentWindowRange
		{
			get;
		}
	}

	/// <summary>
	/// Represent Ruler to Window. Ruler type has one of the four enum value.
	/// </summary>
	public interface IMapWindow
	{
		double Map(object d_i);

		object MapInverse(double m_i);


		/// <summary>
		/// Visibility check against wndow minimum and window maximum boundary.
		/// </summary>
		bool ItemVisible(object d_i);
		double MapMinimum
		{
			get;
			set;
		}
		double MapMaximum
		{
			get;
			set;
		}
		double MapRange
		{
			get;
		}
	}


	/// <summary>
	/// Basic operation to support flipping Ruler type. Compare is used to sort MinMax in Rule object.
	/// </summary>
	public interface IOperate : System.Collections.IComparer
	{
		object Add(object addendum, object addendee);
		object Subtract(object subtractum, object subtractee);
		object Divide(object dividend, object divsor);
		object Multiply(object multiplicand, object multiplier);

		double NumericOf(object d_i);
		object InverseNumericOf(double d_i);

		object Max(object left, object right);
		object Min(object left, object right);
		object NullValue(object input);
	}
	/// <summary>
	/// Object operation.
	/// </summary>
	public interface IAdvanceAxis : IOperate, IScrollScaleWindow, IMapWindow, IMapLog, IRangeType
	{
		/// <summary>
		/// Used by ruler object to determine the ruler object type.
		/// </summary>
		NumericAxisType RulerType
		{
			get;
			set;
		}

		object Zero
		{
			get;
		}
	}

	/// <summary>
	/// Provides the primitive drawn for a given row and column.
	/// </summary>
	public interface IProvidePrimitives
	{
		Primitive GetPrimitiveFromRowColumn(int row, int column, System.Type primitiveType);
	}

	/// <summary>
	/// Provides minimum, maximum, and range.
	/// </summary>
	public interface IRangeType
	{
		AxisRangeType RangeType
		{
			get;
			set;
		}
		object RangeMin
		{
			get;
			set;
		}
		object RangeMax
		{
			get;
			set;
		}


		object RangeRange
		{
			get;
		}
	}

	/// <summary>
	/// IRuler includes IOperate, IScrollWindow, IMapRuler, IRangeType and ITick.
	/// </summary>
	public interface IRuler : IAdvanceAxis, IScrollScaleWindow, IMapWindow, IMapLog, IRangeType, ITickmark
	{
		/// <summary>
		/// Used by Ruler to determine the axis mapping.
		/// </summary>
		RulerGenre Genre
		{
			get;
		}

		/// <summary>
		/// Used by Ruler to determine the axis value type.
		/// </summary>
		System.Type Type
		{
			get;
		}
	}

	/// <summary>
	/// Values related to tickmark calculations, such as building tickmark primitive list and trimming tick
	/// mark.
	/// </summary>
	public interface ITickmark 
	{	
		/// <summary>
		/// Unresolved tickmark alignment value whose type depend on RulerType.
		/// </summary>
		object TickAlign
		{
			get;
			set;
		}
		/// <summary>
		/// Resolved tickmark alignment value whose type depends on RulerType.
		/// </summary>
		object TickAlignResolved
		{
			get;
		}
		/// <summary>
		/// Tickmark alignment enable boolean.
		/// </summary>
		bool EnableTickAlign
		{
			get;
			set;
		}
		/// <summary>
		/// Default or by user defined.
		/// </summary>
		AxisTickStyle TickStyle
		{
			get;
			set;
		}
		/// <summary>
		/// Tickmark placement is based on this tickmark interval value. Type depends on RulerType.
		/// </summary>
		object TickInterval
		{
			get;
			set;
		}
		/// <summary>
		/// Resolved version of unresolved TickInterval. Type depends on RulerType. 
		/// </summary>
		object TickIntervalResolved
		{
			get;
		}

		/// <summary>
		/// Resolved tickmark interval based on log ruler.
		/// </summary>
		double LogTickIntervalResolved
		{
			get;
		}

		/// <summary>
		/// Tickmark interval based on window scale.
		/// </summary>
		double TickPercentage
		{
			get;
			set;
		}

		/// <summary>
		/// Resolved tickmark value.
		/// </summary>
		TickmarkIEnumerable MajorTicks
		{
			get;
		}
		/// <summary>
		/// Minor ticks.
		/// </summary>
		TickmarkIEnumerable MinorTicks
		{
			get;
		}
	}

	public enum TickType
	{
		Major,
		Minor
	}
}

namespace Infragistics.UltraChart.Core.ColorModel
{
	using System;
	using System.Collections;
	using System.Drawing;

	using Infragistics.UltraChart.Data;
	using Infragistics.UltraChart.Resources.Appearance;

	/// <summary>
	/// Color Model interface for fill color and outline color. Once initiazed chart/axis objec will not refresh itself by accessing this object.
	/// </summary>
	public interface IColorModel
	{
		Color getOutlineColor(int row, int column, double datavalue);
		Color getFillColor(int row, int column, double dataValue);
		int getFillPattern(int row, int column, double dataValue);

		byte GetAlpha();

		void ResetColorModel();

		void SetData(IChartData dataModel);
		IChartData GetData();

		void SetPalette(Color[] palette);
		Color[] GetPalette();

		PaintElement GetPE( int row, int column, double dataValue );
	}
}
	
namespace Infragistics.UltraChart.Core.Layers
{
using System;
using System.Collections;
using Infragistics.UltraChart.Core;

	#region Enums

	/// <summary>
	/// Kinds of chart events: the mouse over or leaving an item, an item selected, a scroll.
	/// </summary>
	public enum EventType1	{ MouseHover, MouseOut, ItemSelected, Scroll }

	enum Bar3DChartType {Bar, Column, StackBar, StackColumn, 
						 CylinderBar, CylinderColumn, 
						 CylinderStackBar, CylinderStackColumn}

	enum AreaLineType {Area, Line, HeatMap, PointCube, PointDiamond, 
			 PointPyramid, PointPyramidDown, PointSphere, Bubble }

	enum Axis3DNew
	{
		X = 0,
		Y = 1,
		Z = 2
	}

	#endregion //Enums

}
