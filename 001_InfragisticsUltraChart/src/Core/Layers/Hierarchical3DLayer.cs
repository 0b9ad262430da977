#region Using directives

using System;
using System.Collections;
using Infragistics.UltraChart.Shared.Styles;
using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Data.Series;
using Infragistics.UltraChart.Core.Primitives;
using Infragistics.UltraChart.Core.Util;
using System.Drawing; 
#endregion //Using directives

namespace Infragistics.UltraChart.Core.Layers
{	
	/// <summary>
	/// Provides a base abstract implementation of the hierarchical chart layers.
	/// </summary>
	public abstract class Hierarchical3DLayer : ChartLayer3D, IPointsInOthers
	{
		#region Data Members

		private NumericDataPoint			_OthersPoint			= null;

		#endregion //Data Members

		#region Constructor

		/// <summary>
		/// Creates a hierarchical 3D chart layer.
		/// </summary>
		protected Hierarchical3DLayer(IChartComponent component, ChartCore core) : base(component, core)
		{
		}
		#endregion //Constructor

		#region Properties

		#region PointsInOthers

		private NumericDataPointCollection _PointsInOthers = new NumericDataPointCollection( );

		/// <summary>
		/// Gets the collection of points in Others. This collection only applies when the
		/// chart is divded into Others.
		/// </summary>
		public virtual NumericDataPointCollection PointsInOthers
		{
			get
			{
				return _PointsInOthers;
			}
		}

		System.Collections.IList IPointsInOthers.PointsInOthers
		{
			get
			{
				return this.PointsInOthers;
			}
		}

		#endregion // PointsInOthers

		#region OthersPoint

		/// <summary>
		/// The created point that represents all the segments in Others.
		/// </summary>
		public virtual NumericDataPoint OthersPoint
		{
			get
			{
				return _OthersPoint;
			}
		}

		#endregion // OthersPoint

		#region TransformOffsetX

		/// <summary>
		/// Offset to apply to teh transform offset x axis rotation in the Data perspective view matrix.
		/// </summary>
		protected virtual float TransformOffsetX
		{
			get
			{
				return 0f;
			}
		}

		#endregion // Transform

		#region TransformOffsetY

		/// <summary>
		/// Offset to apply to teh transform offset y axis rotation in the Data perspective view matrix.
		/// </summary>
		protected virtual float TransformOffsetY
		{
			get
			{
				return 0f;
			}
		}

		#endregion // TransformOffsetY

		#endregion //Properties

		#region Methods

		#region FillSceneGraph

		/// <summary>
		/// Used internally to process the data of this layer and fill it in as 2D path geometry objects in the specified scene graph.
		/// This is called by the Chart Control to allow for the layers to populate the scene graph.
		/// </summary>
		/// <param name="scene">The scene graph to fill.</param>
		public override void FillSceneGraph( SceneGraph scene )
		{			
			Hierarchical3DAppearance hierarchical3DAppearance = (Hierarchical3DAppearance) this.GetAppearance();

			// Common for both the funnel and pyramid
			View3DAppearance view3DAppearance = this.ChartComponent.GetChartAppearance( ChartAppearanceTypes.View3D ) as View3DAppearance;

			ColorAppearance coloAppearance = (ColorAppearance) this.ChartComponent.GetChartAppearance( ChartAppearanceTypes.Color );

			// Clear the PointsInOthers. GetFunnelPoints, called below, will fill the
			// collection.
			// 
			this.PointsInOthers.Clear( );
            
			float scale = view3DAppearance.Scale / 100f;
			// The smaller side is used so the base square fits in the layer whatever its aspect
			// ratio. For example, 600x400 at Scale 90 gives 360.
			float diameter = scale * System.Math.Min( this.OuterBound.Width, OuterBound.Height );
			PointF center = new PointF( this.OuterBound.Left + OuterBound.Width / 2f, OuterBound.Top + OuterBound.Height / 2f );
			RectangleF baseBounds = new RectangleF( center.X - diameter / 2f, center.Y - diameter / 2f, diameter, diameter );
			// Fixed offsets of 144 and 12 degrees set the default viewing angle, and the user
			// rotations are subtracted from them. Subclasses add their own offset through
			// TransformOffsetX and TransformOffsetY.
			double radiansX = Geometry.DegreeToRadian( TransformOffsetX + 144 - view3DAppearance.XRotation );
			double radiansY = Geometry.DegreeToRadian( TransformOffsetY + 12 - view3DAppearance.YRotation );
			double radiansZ = Geometry.DegreeToRadian( 0 - view3DAppearance.ZRotation );

			LabelStyle labelStyle = new LabelStyle( hierarchical3DAppearance.Labels.Font, hierarchical3DAppearance.Labels.FontColor, false
						, false, false, StringAlignment.Center, StringAlignment.Center, TextOrientation.Horizontal );

			FunnelChart3D funnelChart3D = new FunnelChart3D( baseBounds, (float) radiansX, (float) radiansY, (float) radiansZ, (int) view3DAppearance.Perspective, hierarchical3DAppearance );
			HierarchicalLayer.GetFunnelPointsResult pointsResult = HierarchicalLayer.GetFunnelPoints(
				this.ChartData,
				hierarchical3DAppearance.OthersCategoryText,
				hierarchical3DAppearance.OthersCategoryPercent,
				hierarchical3DAppearance.Sort,
				this.PointsInOthers,
				labelStyle,

				this.ChartComponent.GetChartAppearance(ChartAppearanceTypes.Data) as DataAppearance );

			// Add the parts to the chart
			//
			if ( this is Pyramid3DLayer || this is Cone3DLayer )
				pointsResult.Points.Reverse( );

			this._OthersPoint = pointsResult.OthersPoint;

			foreach ( NumericDataPoint point in pointsResult.Points )
			{
				int row;

				// The synthetic Others point is not in the series, so its row comes from the
				// result rather than IndexOf.
				if ( point == pointsResult.OthersPoint )
					row = pointsResult.OthersRow;
				else
					row = pointsResult.Series.Points.IndexOf( point );

				Color topColor, bottomColor;
				this.GetColors( out topColor, out bottomColor, this.ChartColorModel,
					row, 0, point.Value, coloAppearance, null, this.ChartData, false, false );
				
				funnelChart3D.AddPartInfo( point.Value
					, topColor
					, bottomColor
					, row
					, 0
					, point
					, pointsResult.Series
					, ( point.Value / pointsResult.Total ) * 100
					, point.Label );
			}

			// Initialize must run after all parts are added and before the primitives are
			// requested.
			funnelChart3D.Initialize( );

			ArrayList drawingPaths = funnelChart3D.GetFillPrimitives( new PointF( baseBounds.X + baseBounds.Width / 2f, baseBounds.Y + baseBounds.Height / 2f ) );
			ArrayList outlinePaths = funnelChart3D.GetOutlinePrimitives( );

			this.PreparePathPrimitives( outlinePaths, drawingPaths, coloAppearance, scene, view3DAppearance, this.ForChartType );
			
			// NOTE:	
			// Labels have to be after the lines
			if ( hierarchical3DAppearance.Labels.Visible )
			{
				foreach ( Label3DPosition labelPosition in funnelChart3D.Labels )
				{
					Pie3DLayer.CreateLabelElements( labelPosition, hierarchical3DAppearance.Labels.FormatString, hierarchical3DAppearance.Labels.Font, hierarchical3DAppearance.Labels.BorderColor, hierarchical3DAppearance.Labels.FillColor, hierarchical3DAppearance.Labels.BorderThickness
						, scene, this.ChartCore, hierarchical3DAppearance.Labels.LeaderLineThickness, hierarchical3DAppearance.Labels.LeaderLinesVisible, hierarchical3DAppearance.Labels.LeaderLineEndStyle, hierarchical3DAppearance.Labels.LeaderLineDrawStyle, hierarchical3DAppearance.Labels.BorderDrawStyle, hierarchical3DAppearance.Labels.FontColor
						, hierarchical3DAppearance.Labels.LeaderLineColor, OuterBound
						, ChartComponent != null && ChartComponent.RenderingType == Infragistics.UltraChart.Shared.Styles.RenderingType.Flash, true, hierarchical3DAppearance.Labels.HorizontalAlign, hierarchical3DAppearance.Labels.VerticalAlign);
				}
			}
		}

		#endregion //FillSceneGraph
		#endregion //Methods
		#region Overrides

		#region GetDataInvalidMessage
		/// <summary>
		/// Returns the text message that should be displayed in place of the chart when the data for this layer is not valid.
		/// </summary>
		public override String GetDataInvalidMessage( )
		{
			return Resources.SR.GetString( "SR_20062_57" );
		}
		#endregion //GetDataInvalidMessage

		#region ValidateDataForChart
		/// <summary>
		/// Validates whether the data in the Chart.Data is OK for the Chart Type.
		/// </summary>
		protected override void ValidateDataForChart()
		{
			base.ValidateDataForChart();

			bool nonNegativeData = true;
			
			SeriesCollection series = data as SeriesCollection;
			if ( series != null )
			{
				foreach ( ISeries curSeries in series )
				{
					NumericSeries numericSeries = curSeries as NumericSeries;
					if ( numericSeries != null )
					{
						foreach ( NumericDataPoint point in numericSeries.Points )
						{
							// Any negative point marks the data invalid. Only the first numeric
							// series is checked, because of the break below.
							if ( point.Value < 0 )
							{
								dataIsValid = false;
								break;
							}
						}
						dataIsValid &= nonNegativeData;
						break;
					}
				}
			}
			else
			{
				// For table data, the minimum value must be zero or more.
				dataIsValid &= this.data.GetDataMin() >= 0;	// All data should be positive
			}
		}
		#endregion //ValidateDataForChart

		#endregion //Overrides	

		#region Abstract Properties
		/// <summary>
		/// The chart type rendered by this layer.
		/// </summary>
		protected abstract ChartType ForChartType
		{
			get;
		}
		#endregion
	}
}
