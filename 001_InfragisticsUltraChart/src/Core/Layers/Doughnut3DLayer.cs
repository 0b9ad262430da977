using System;
using System.Drawing;
using System.Collections;
using Infragistics.UltraChart.Core.Primitives;
using Infragistics.UltraChart.Core.ColorModel;
using Infragistics.UltraChart.Shared.Styles;
using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Data.Series;
using Infragistics.UltraChart.Core.Util;

namespace Infragistics.UltraChart.Core.Layers
{
	/// <summary>
	/// Represents a doughnut chart layer.
	/// </summary>
	/// <remarks>
	/// <p class="body">Use the DoughnutLayer object to define the appearance and behavior of a doughnut chart. </p>
	/// </remarks>
	public class Doughnut3DLayer : ChartLayer3D, IPointsInOthers
	{
		private NumericDataPointCollection PointsInOthers
		{
			get { return _PointsInOthers; }
		}

		IList IPointsInOthers.PointsInOthers
		{
			get { return PointsInOthers; }
		}

		private NumericDataPointCollection _PointsInOthers = new NumericDataPointCollection();
		/// <summary>
		/// Defines the rotational orientation of the chart layer.
		/// </summary>
		public int Orientation = 2;

		/// <summary>
		/// Multiplier to specify the thickness of the pie.
		/// </summary>
		/// <remarks>
		/// <p class="body">Increasing the this parameter will increase the depth of the pie along the Z axis.</p>
		/// </remarks>
		public float PieThickness = 20.0f;

		/// <summary>
		/// Specifies whether the chart should be drawin as a solid pie or as a outer ring with the specified inner and outer
		/// radius.
		/// </summary>
		internal bool Doughnut = true;

		/// <summary>
		/// Specifies the color of the inner circle.
		/// </summary>
		/// <remarks>
		/// This parameter defines the color of the smaller circle to be drawn inside the pie.
		/// </remarks>
		public Color InnerColor = Color.AliceBlue;

		
		private int sliceCount = 0;
		private ArrayList othersArrayList = new ArrayList();
		// othersCumulativeTotal is a double since a fractional value might
		// be added to it.
		// 
		protected double othersCumulativeTotal = 0.0;

		/// <summary>
		/// Creates a doughnut chart to be displayed in the specified rectangular area.
		/// </summary>
		/// 
		public Doughnut3DLayer( IChartComponent component, ChartCore core )
			: base( component, core )
		{ }

		/// <summary>
		/// Returns the default appearance that should be applied to this kind of layer.
		/// </summary>
		public override ChartAppearance GetAppearance( )
		{
			return this.component.GetChartAppearance( ChartAppearanceTypes.Doughnut );
		}

		/// <summary>
		/// Sets the data to be used by this layer.
		/// </summary>
		public override void SetData( Data.IChartData data )
		{
			base.SetData( data );
			// -1 marks the slice count as not yet computed for the new data.
			this.sliceCount = -1;
			
		}

		/// <summary>
		/// Used internally to process the data of this layer and fill it in as 2D path geometry objects in the specified scene graph.
		/// This is called by the Chart Control to allow for the layers to populate the scene graph.
		/// </summary>
		/// <param name="scene">The scene graph to fill.</param>
		public override void FillSceneGraph( SceneGraph scene )
		{
			base.FillSceneGraph( scene );

			this.FillSceneGraphNew( scene );
		}

		/// <summary>
		/// Fills the scene graph with the slices and labels of the doughnut chart.
		/// </summary>
		/// <param name="scene"></param>
		private void FillSceneGraphNew( SceneGraph scene )
		{
			// Clear the PointsInOthers.
			// 
			PointsInOthers.Clear( );

			Infragistics.UltraChart.Resources.Appearance.View3DAppearance view3DAppearance = this.component.GetChartAppearance( ChartAppearanceTypes.View3D ) as Infragistics.UltraChart.Resources.Appearance.View3DAppearance;
			Infragistics.UltraChart.Resources.Appearance.DataAppearance dataAppearance = this.component.GetChartAppearance( ChartAppearanceTypes.Data ) as Infragistics.UltraChart.Resources.Appearance.DataAppearance;
			
			// Although this is a series layer, since the remaining appearances are not
			// based on series - such as data, misc & grid, the entire series chart types
			// should not be part of the series appearance drop down.
			// (thus the type cast)
			DoughnutChartAppearance da = this.GetAppearance( ) as DoughnutChartAppearance;

			bool bInitialized = false;

			PieType myPieType;

			if ( da.Concentric )
			{
				myPieType = PieType.ConcentricDoughnut;
			}
			else
			{
				myPieType = PieType.Doughnut;
			}
			
			PieThickness = da.PieThickness;

			ColorAppearance colorAppearance = this.component.GetChartAppearance(ChartAppearanceTypes.Color) as ColorAppearance;
            
			Point center = new Point(OuterBound.X + (OuterBound.Width/2), OuterBound.Y + (OuterBound.Height/2));

			// The value read from ColumnIndex is overwritten with 0, so a non-concentric doughnut
			// always reads column 0 of the table data.
			int innerPieSeriesIndex = da.ColumnIndex;
			innerPieSeriesIndex = 0;
			IList brokenPoints = da.GetOnlyExplicitlyBrokenSlices();
			Infragistics.UltraChart.Data.Series.SeriesCollection seriesCollection = this.data as Infragistics.UltraChart.Data.Series.SeriesCollection;
			Infragistics.UltraChart.Resources.Appearance.NumericSeries curSeries = null;

			int numberOfRows = data.GetRowCount();
			// Since the numberOfColumns can only be set perpendicular to the layer
			// direction, we need to initialize it here.
			// 
			int numberOfColumns = data.GetColumnCount();
			// With series data the roles swap: each series becomes a ring and each point a slice,
			// so the row and column counts are exchanged.
			if ( null != seriesCollection && seriesCollection.Count > 0 )
			{
				numberOfColumns = data.GetRowCount();
				numberOfRows = data.GetColumnCount();
			}

			double val= 0;
            
			// Clamp the radius factor to the range from 0 to 1.
			//
			float radiusFactor = da.RadiusFactor / 100.0f;
			// A RadiusFactor of 150 gives 1.5 and is clamped to 1; a negative value gives 0 and
			// collapses the doughnut to a point.
			radiusFactor = radiusFactor < 0 ? 0 : radiusFactor;
			radiusFactor = radiusFactor > 1 ? 1 : radiusFactor;

			float scale = ( view3DAppearance.Scale / 100.0f ) * radiusFactor;
			// The drawing square is centred in the outer bounds. For example, with Scale 80 and
			// RadiusFactor 50, scale is 0.4 and a 500 wide area gives a 200 wide box starting 150
			// in.
			RectangleF diameterBounds = new RectangleF( outerBounds.X + outerBounds.Width * ( 1 - scale ) / 2, outerBounds.Y + outerBounds.Height * ( 1 - scale ) / 2, outerBounds.Width * scale, outerBounds.Height * scale );
			
			
			
			// The box keeps its height but is narrowed to 80% of its width and shifted right by
			// 10%, so it stays centred horizontally.
			diameterBounds.X += diameterBounds.Width * 0.1f ;
			diameterBounds.Width = diameterBounds.Width * 0.8f ;

			// A plain doughnut draws a single ring however many columns or series exist.
			if ( myPieType == PieType.Pie || myPieType == PieType.Doughnut )
				numberOfColumns = 1;

			// We just want to have 3 here because in the 2d rendering we check for maximum of 3 rings.
			// 
			if ( numberOfColumns > 3 )
				numberOfColumns = 3;
			
			PieChart3D pieChart3D = new PieChart3D(
				myPieType, 
				diameterBounds,
				(float)(view3DAppearance.XRotation/180*Math.PI),
				(float)((view3DAppearance.YRotation+90)/180*Math.PI),
				(float)(view3DAppearance.ZRotation/180*Math.PI),
				(int)view3DAppearance.Perspective,
				numberOfColumns,

				da.PieThickness,
				view3DAppearance.EdgeSize,
				da.BreakDistancePercentage,
				bInitialized,
				view3DAppearance.Outline );
			
			// Compute the slices to be drawn.  Slices are first filled horizontally with values and 
			// then vertically into a matrix
			//
			for (int seriesIndex = 0; seriesIndex < numberOfColumns; seriesIndex++)
			{
				// If a series is not numeric, it is skipped and no ring is filled for that index.
				if (null != seriesCollection && seriesCollection.Count > seriesIndex)
				{
					curSeries = seriesCollection[seriesIndex] as Infragistics.UltraChart.Resources.Appearance.NumericSeries;
					if (null == curSeries)
						continue;
				}

				switch (myPieType)
				{
						// --------------------------------------------------------------------------------
						// Since multiple series are enabled for concentric doughnut charts, the data is
						// fetched into the segments of each ring from the matching series.
						// --------------------------------------------------------------------------------
						//
					case PieType.ConcentricDoughnut:
					case PieType.ConcentricPie:
						// Each concentric ring reads its table values from its own column; a plain
						// doughnut stays on column 0.
						innerPieSeriesIndex = seriesIndex;
						break;
				}
				double sumForRow = 0;
				// The first pass only totals the absolute values, so the Others threshold is a
				// share of the whole ring. Negative values count by their magnitude.
				for (int rowIndex = 0; rowIndex < numberOfRows; rowIndex++)
				{
					if (null != curSeries && curSeries.Points.Count > rowIndex)
					{
						val = Math.Abs(curSeries.Points[rowIndex].Value);
					}
					else
					{
						val = Math.Abs(data.GetValue(rowIndex, innerPieSeriesIndex));
					}
					
					if (val !=0)
					{
						sumForRow += val;
					}
				}
				
				// For example, a total of 200 with OthersCategoryPercent 5 gives 10, and every
				// nonzero value of 10 or less goes into Others. A percent of 0 sends only zero
				// values here, and they are dropped.
				double othersCriteria = sumForRow * da.OthersCategoryPercent / 100;
				double othersCumulativeValue = 0;
				this.othersArrayList = new ArrayList();
				int lastIndexOfOthers = 0;
			
				for (int rowIndex = 0; rowIndex < numberOfRows; rowIndex++)
				{
					if (null != curSeries && curSeries.Points.Count > rowIndex)
					{
						val = Math.Abs(curSeries.Points[rowIndex].Value);
						// Only series points are recorded in PointsInOthers, and this check also
						// admits zero values, which are not summed. Table data leaves the
						// collection empty.
						if ( val <= othersCriteria )
							this.PointsInOthers.Add( curSeries.Points[rowIndex] );
					}
					else
					{
						val = Math.Abs(data.GetValue(rowIndex, innerPieSeriesIndex));
					}
					
					// Slice will be added only if it has a value
					//
					if (val !=0 && val <= othersCriteria)
					{
						othersCumulativeValue += val;
						this.othersArrayList.Add(val);
						// The last row that went into Others provides the row of the Others
						// slice.
						lastIndexOfOthers = rowIndex;
					}
				}

				bool shouldExplode = false;

				int sliceIndex = 0;

				for (int rowIndex = 0; rowIndex < numberOfRows; rowIndex++)
				{
					shouldExplode = false;
					// sliceIndex counts only the slices already drawn, so an explicitly broken
					// index refers to the nth visible slice, not to a row. Alternating breaks, by
					// contrast, use the row index.
					if ( da.BreakAllSlices || 
						 ( da.BreakAlternatingSlices && rowIndex % 2 == 0 ) || 
						( brokenPoints != null && brokenPoints.Count > 0 && brokenPoints.Contains( sliceIndex ) ) )
					{
						shouldExplode = true;
					}

					if (null != curSeries && curSeries.Points.Count > rowIndex)
					{
						val = Math.Abs(curSeries.Points[rowIndex].Value);
					}
					else
					{
						val = Math.Abs(data.GetValue(rowIndex, innerPieSeriesIndex)); 
					}
					
					// Slice will be added only if it has a value
					//
					if (val !=0 && val > othersCriteria)
					{
						sliceIndex++; 

						Color beginColor;
						Color endColor;
						
						if ( null != curSeries && curSeries.Points.Count > rowIndex )
						{
							GetColors( out beginColor, out endColor, this.ChartColorModel,
								rowIndex, innerPieSeriesIndex, val,
								colorAppearance, curSeries.Points[ rowIndex ], data, true, true );
							pieChart3D.AddSlice( val, beginColor, endColor, shouldExplode, innerPieSeriesIndex, innerPieSeriesIndex, rowIndex, curSeries.Points[ rowIndex ].Label, curSeries.Points[ rowIndex ], curSeries, false, "" );
						}
						else
						{
							GetColors( out beginColor, out endColor, this.ChartColorModel,
								rowIndex, innerPieSeriesIndex, val,
								colorAppearance, null, data, true, true );
							pieChart3D.AddSlice( val, beginColor, endColor, shouldExplode, innerPieSeriesIndex, rowIndex, innerPieSeriesIndex, data.GetRowLabel(rowIndex) as string, null, null, false, "" );
						}
					}
				}
			
				// The Others slice is added after all regular slices, so it always comes last in
				// the ring.
				if (othersCumulativeValue > 0)
				{	
					if ( null != curSeries && curSeries.Points.Count > lastIndexOfOthers )
					{
						Color beginColor;
						Color endColor;
						// The point count is passed as the row index so that the Others color
						// comes after the colors of all real points. val still holds the last
						// row's value.
						GetColors( out beginColor, out endColor, this.ChartColorModel,
							curSeries.Points.Count, innerPieSeriesIndex, val,
							colorAppearance, null, data, true, true );

						pieChart3D.AddSlice( othersCumulativeValue, beginColor, endColor, da.BreakOthersSlice, innerPieSeriesIndex, lastIndexOfOthers, innerPieSeriesIndex, data.GetRowLabel(lastIndexOfOthers) as string, curSeries.Points[ lastIndexOfOthers ], curSeries, true, da.OthersCategoryText, this.othersArrayList );
					}
					else
					{
						Color beginColor;
						Color endColor;
						int dataPointCount;

						// The color index one past the last data index follows the direction the
						// color model uses: rows when it colors by row, otherwise columns.
						if ( this.ChartColorModel is SimpleColorModel && ( (SimpleColorModel)this.ChartColorModel ).GetColorByRow() )
							dataPointCount = this.data.GetRowCount();
						else 
							dataPointCount = this.data.GetColumnCount();

						GetColors( out beginColor, out endColor, this.ChartColorModel,
							dataPointCount, innerPieSeriesIndex, val,
							colorAppearance, null, data, true, true );
						
						pieChart3D.AddSlice( othersCumulativeValue, beginColor, endColor, da.BreakOthersSlice, innerPieSeriesIndex, lastIndexOfOthers, innerPieSeriesIndex, data.GetRowLabel(lastIndexOfOthers) as string,null,null,true,da.OthersCategoryText,this.othersArrayList);
					}
				}

				// Resetting the series stops a skipped or missing series on the next ring from
				// reusing this one's points.
				curSeries = null;
			}
			
			// Initialize must run after every slice is added and before the primitives are read.
			pieChart3D.Initialize( );

			ArrayList arlFillPaths = pieChart3D.GetFillPrimitives();
			ArrayList arlOutlinePaths = pieChart3D.GetOutlinePrimitives();
			
			this.PreparePathPrimitives( arlOutlinePaths, arlFillPaths, colorAppearance, scene, view3DAppearance, Infragistics.UltraChart.Shared.Styles.ChartType.DoughnutChart3D );			

			// NOTE:	
			// Labels have to be after the lines
			if (da.Labels.Visible)
			{
				foreach (Label3DPosition labelPosition in pieChart3D.labelsTop)
				{
					Pie3DLayer.CreateLabelElements(labelPosition, da, scene, this.ChartCore, this.OuterBound);
				}
				foreach (Label3DPosition labelPosition in pieChart3D.labelsBottom)
				{
					Pie3DLayer.CreateLabelElements(labelPosition, da, scene, this.ChartCore, this.OuterBound);
				}
			}
		}

        [Obsolete("Please use Infragistics.UltraChart.Core.Util.Geometry.RadianToDegree instead.")]
		public double RadianToDegree( double theta )
		{
            return Infragistics.UltraChart.Core.Util.Geometry.RadianToDegree( theta );
		}

		/// <summary>
		/// Converts a degree to radians.
		/// </summary>
        [Obsolete("Please use Infragistics.UltraChart.Core.Util.Geometry.DegreeToRadian instead.")]
		[System.ComponentModel.EditorBrowsable( System.ComponentModel.EditorBrowsableState.Never)]
		public double DegreeToRadian( double degree )
		{
			return Infragistics.UltraChart.Core.Util.Geometry.DegreeToRadian(degree);
		}

		/// <summary>
		/// Returns the total number of slices in this chart.
		/// </summary>
		public int GetSliceCount()
		{
			return this.sliceCount;
		}

		/// <summary>
		/// For when the data has been divided into others. Returns the total value
		/// of the slice that represents the others.
		/// </summary>
		/// <returns>Total of all the slices in others.</returns>
		public double GetOthersValue()
		{
			return this.othersCumulativeTotal;
		}

		/// <summary>
		/// Returns the text message that should be displayed in place of the chart when the data for this layer is not valid.
		/// </summary>
		public override String GetDataInvalidMessage( )
		{
			return Resources.SR.GetString( "SR_1006" );
		}

		/// <summary>
		/// For when the data has been divided into others. Returns the total value
		/// of the slice that represents the others.
		/// </summary>
		/// <returns>Arraylist of slice values.</returns>
		public ArrayList GetOthersListValue()
		{
			return this.othersArrayList;
		}
	}
}
