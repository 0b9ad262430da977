/*
 * Builds a 3D pie, doughnut or concentric pie into a scene graph. FillSceneGraph runs the base
 * layer and then FillSceneGraphNew, which reads the pie, 3D-view, data and color appearances,
 * sizes an ellipse inside the layer bounds and feeds a PieChart3D one ring per column or series,
 * at most three. Within each ring, values at or under a set percentage of that ring's total are
 * pooled into a single others slice, and the qualifying series points are kept so the
 * IPointsInOthers interface can expose them. Once PieChart3D has produced its fill and outline
 * primitives, the static CreateLabelElements builds each label's text, box and leader line,
 * shifting them so they stay inside the outer bounds.
 */
using System;
using System.Drawing;
using System.Collections;


using Infragistics.UltraChart.Core.Util;
using Infragistics.UltraChart.Core.Primitives;
using Infragistics.UltraChart.Core.ColorModel;
using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Shared.Styles;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Data;
using Infragistics.UltraChart.Data.Series;

namespace Infragistics.UltraChart.Core.Layers
{
	/// <summary>
	/// Summary description for PieLayer.
	/// </summary>
	public class Pie3DLayer : ChartLayer3D, Infragistics.UltraChart.Core.Primitives.IPointsInOthers
	{
		/// <summary>
		/// Cleared at the start of every fill. It holds only series points at or under the others
		/// threshold; rows read from the plain data table are never added.
		/// </summary>
		private NumericDataPointCollection PointsInOthers { get { return this._PointsInOthers; } }
		private NumericDataPointCollection _PointsInOthers = new NumericDataPointCollection();

        /// <summary>
        /// Exposes the same collection through the interface as a plain IList.
        /// </summary>
        System.Collections.IList IPointsInOthers.PointsInOthers
        {
            get { return this.PointsInOthers; }
        }

		// the orientation of the pie
		public int Orientation = 2;
		/// <summary>
		/// Overwritten from the pie appearance on every fill.
		/// </summary>
		public float PieThickness = 20.0f;

		/// <summary>
		/// When set, this wins over the appearance's Concentric flag in choosing the pie type.
		/// </summary>
		internal bool Doughnut = false;

        public Color InnerColor = System.Drawing.Color.AliceBlue;

		/// <summary>
		/// Set to -1 by SetData and returned by GetSliceCount.
		/// </summary>
		int sliceCount = 0;
        /// <summary>
        /// Replaced with a new list for each ring, and that list is handed to the ring's others
        /// slice. After a fill it holds the pooled values of the last ring processed, which
        /// GetOthersListValue returns.
        /// </summary>
        private ArrayList othersArrayList = new ArrayList();
        /// <summary>
        /// Returned by GetOthersValue.
        /// </summary>
        protected double othersCumulativeTotal = 0.00;
		public Pie3DLayer(Infragistics.UltraChart.Resources.IChartComponent component, ChartCore core)
            : base(component,core)
		{
			
		}

        public override ChartAppearance GetAppearance()
        {
			return component.GetChartAppearance( ChartAppearanceTypes.Pie );
		}

        public override void SetData(Infragistics.UltraChart.Data.IChartData data)
        {
            // The base stores the data first; only then is the slice count marked as unknown.
            base.SetData(data);
			this.sliceCount = -1;
		}

        public override void FillSceneGraph(SceneGraph scene)
        {
			// Base-layer work runs first, then the pie geometry is added to the same scene.
			base.FillSceneGraph(scene);

            FillSceneGraphNew(scene);
		}

        private void FillSceneGraphNew(SceneGraph scene)
        {
            // Without this, repeated renders would keep adding points from earlier fills.
            this.PointsInOthers.Clear();

			View3DAppearance view3dApp		= (View3DAppearance)this.component.GetChartAppearance(ChartAppearanceTypes.View3D);
			DataAppearance	dataApp			= (DataAppearance)this.component.GetChartAppearance(ChartAppearanceTypes.Data);
			PieChartAppearance pieApp		= (PieChartAppearance)this.GetAppearance();

			PieType pieType = PieType.Pie;

			if (Doughnut == true) 
			{
				pieType = PieType.Doughnut;
			}
			else if (pieApp.Concentric == true) 
			{
				pieType = PieType.ConcentricPie;
			}
            

			this.PieThickness = pieApp.PieThickness;

			ColorAppearance colorApp	= (ColorAppearance)component.GetChartAppearance( ChartAppearanceTypes.Color );
			Point center	= new Point( outerBounds.X + outerBounds.Width / 2, outerBounds.Y + outerBounds.Height / 2 );
    								
			int columnIndex = pieApp.ColumnIndex;
			// Non-concentric pies therefore read column 0 of the data table. The concentric types
			// overwrite this with the loop column below.
			columnIndex = 0;

			System.Collections.IList byItems								= pieApp.GetOnlyExplicitlyBrokenSlices();
			// Null when the data is not a series collection; every value lookup then falls back to
			// the data table.
			Infragistics.UltraChart.Data.Series.SeriesCollection series		= this.data as Infragistics.UltraChart.Data.Series.SeriesCollection;
			Infragistics.UltraChart.Resources.Appearance.NumericSeries numericSeries	= null;
			

			int rowCount		= this.data.GetRowCount();
			int columnCount		= this.data.GetColumnCount();
			
			// The counts are swapped so that the outer loop walks the series as rings (columns)
			// and the inner loops walk their points as slices (rows).
			if( series != null && series.Count > 0 )
			{
				columnCount	= this.data.GetRowCount();
				rowCount	= this.data.GetColumnCount();
				
			}

			double val			= 0.0;
			Color surfaceColor;
			Color outlineColor;

    		
			// The percentage is clamped to 0..1. For example, a RadiusFactor of 120 gives 1.2,
			// which becomes 1, and -10 gives 0.
			float radiusFactor	= pieApp.RadiusFactor / 100F;
			radiusFactor = ( radiusFactor < 0 ) ? 0 : radiusFactor;
			radiusFactor = ( radiusFactor > 1 ) ? 1 : radiusFactor;
            // With a view Scale of 80 and a RadiusFactor of 90, scale is 0.8 × 0.9 = 0.72.
            float scale			= view3dApp.Scale / 100F * radiusFactor;
		
			//** COMPUTE BOUNDS OF ELLIPSE FOR TEH PIE	
			RectangleF	ellipseBounds = new RectangleF(	outerBounds.X + ( outerBounds.Width * ( 1F - scale ) ) / 2F,
														outerBounds.Y + ( outerBounds.Height * ( 1F - scale ) ) / 2F,
														outerBounds.Width * scale,
														outerBounds.Height * scale
											);
			// The ellipse stays centred. For a 500-wide layer at scale 0.72, the ellipse is 360
			// wide at offset 70; after this step it is 288 wide at offset 106, leaving 106 on each
			// side.
			ellipseBounds.X		+= ( ellipseBounds.Width  * 0.10F ); //add a little room for the labels
			ellipseBounds.Width  = ( ellipseBounds.Width  * 0.80F ); //subtract a bit for the labels

			// A plain pie or doughnut always draws one ring, whatever the data's column count.
			if( pieType == Shared.Styles.PieType.Pie || pieType == PieType.Doughnut)
				columnCount = 1;

            // Concentric types draw no more than three rings.
            if (columnCount > 3)
                columnCount = 3;

			// Rotations are converted from degrees to radians. The Y rotation is first offset by
			// 90°, so a YRotation of 0 becomes π/2.
			PieChart3D the_pieChart = new PieChart3D( pieType, ellipseBounds,
														(float)(view3dApp.XRotation / 180F * Math.PI),
														(float)((view3dApp.YRotation + 90F) / 180F * Math.PI),
														(float)(view3dApp.ZRotation / 180F * Math.PI),
														(int)view3dApp.Perspective,
														columnCount,
														pieApp.PieThickness,
														view3dApp.EdgeSize,
														pieApp.BreakDistancePercentage,
														false, view3dApp.Outline );

			//** END OF COMPUTING ELLIPSE BOUNDS FOR THE PIE
			
			// PREPARE TO GENERATE THE PIE
			for( int col = 0; col < columnCount; col++ )
			{
                //** GATHER THE PIE SERIES. IF NO PIE SERIES, USE TARGET COLUMN IN DATA IN DEFAULT CONCENTRIC OR PIE MODE			
				numericSeries = null;
				// Ring col uses series[col] when that many series exist. A series that is not a
				// NumericSeries skips the ring entirely, so it draws no slices and no others
				// slice.
				if( series != null && series.Count > col )
				{
					numericSeries = series[col] as Infragistics.UltraChart.Resources.Appearance.NumericSeries;

					if( numericSeries == null ) 
					{
						continue;
					}
				}
				
				
				// Only the concentric types move to another data column per ring; the other types
				// keep column 0.
				switch( pieType )
				{
					case PieType.ConcentricDoughnut:
					case PieType.ConcentricPie:
						columnIndex			= col;
						break;
				}
				
				// The total is a sum of absolute values, so negative values count by their size.
				double total = 0.0; //the total value of the entire chart

                for (int row = 0; row < rowCount; row++)
                {
                    // A row past the end of the series' points is read from the data table at
                    // (row, columnIndex).
                    if (numericSeries != null && numericSeries.Points.Count > row)
                        val = Math.Abs(numericSeries.Points[row].Value);
					else				
						val = Math.Abs( this.data.GetValue( row, columnIndex ) );
					
					if( val != 0.0 )
                        total += val;
				}

                // A total of 200 with OthersCategoryPercent 5 gives a threshold of 10, so every
                // nonzero value up to 10 is pooled. A percent of 0 gives a threshold of 0, which
                // pools nothing because zero values are excluded.
                double totalForOthers = total * pieApp.OthersCategoryPercent / 100.0;
				double totalOfOthers = 0.0;	//the sum of all values at or under the others percentage of total
				this.othersArrayList = new ArrayList();

				int lastIndexOfOthers = 0; //the last index of the "others slice"
				
				for( int row = 0; row < rowCount; row++ )
				{
					// This check has no zero test, so a zero-valued point is recorded in
					// PointsInOthers even though it adds nothing to the others total below.
					if ( numericSeries != null && numericSeries.Points.Count > row )
					{
						val = Math.Abs(numericSeries.Points[row].Value);
                        if (val <= totalForOthers)
                        {
                            this.PointsInOthers.Add(numericSeries.Points[row]); 
                        }
					}
					else				
						val = Math.Abs( this.data.GetValue( row, columnIndex ) );
					
					if( val != 0.0 && val <= totalForOthers )
					{
						totalOfOthers += val;
						this.othersArrayList.Add(val);
						// The others slice takes its row from the last qualifying row, not the
						// first.
						lastIndexOfOthers = row;
					}
				}

				bool should2DExplode = false;
				int sliceIndex		 = 0;

                // The third pass adds one slice for every value above the threshold.
                for (int row = 0; row < rowCount; row++)
                {

                    should2DExplode = false;

                    // A slice is broken out when all slices break, on even rows (0, 2, 4…) in
                    // alternating mode, or when the explicit list holds sliceIndex. sliceIndex
                    // counts slices already added, not rows, so the first drawn slice is 0.
                    if (pieApp.BreakAllSlices ||
							( pieApp.BreakAlternatingSlices && row % 2 == 0 ) ||
							( byItems != null && byItems.Count > 0 && byItems.Contains(sliceIndex) )
							)
							should2DExplode = true;
					
					if ( numericSeries != null && numericSeries.Points.Count > row )
						val = Math.Abs(numericSeries.Points[row].Value);
					else				
						val = Math.Abs( this.data.GetValue( row, columnIndex ) );
					
					// Zero values and pooled values produce no slice and do not advance
					// sliceIndex.
					if( val != 0.0 && val > totalForOthers )
					{
						sliceIndex++;
					
						if ( numericSeries != null && numericSeries.Points.Count > row )
						{					
							this.GetColors( out surfaceColor, out outlineColor, this.ChartColorModel, row, columnIndex, val, colorApp, numericSeries.Points[row], data, true, true );
                            the_pieChart.AddSlice(val, surfaceColor, outlineColor, should2DExplode, columnIndex, columnIndex, row, numericSeries.Points[row].Label, numericSeries.Points[row], numericSeries, false, "");
						}
						else
						{
							this.GetColors( out surfaceColor, out outlineColor, this.ChartColorModel, row, columnIndex, val, colorApp, null, data, true, true );
                            the_pieChart.AddSlice(val, surfaceColor, outlineColor, should2DExplode, columnIndex, row, columnIndex, data.GetRowLabel(row) as String, null, null, false, "");
						}
					}
				}	//end of for( int row = 0; row < rowCount; row++ )

				// Each ring gets at most one others slice, added only when something was pooled.
				// It is broken out per BreakOthersSlice, labelled with OthersCategoryText and
				// carries the list of pooled values.
				if (totalOfOthers > 0)
				{
					if ( numericSeries != null && numericSeries.Points.Count > lastIndexOfOthers )
					{
                        // The color lookup is passed Points.Count as the row, one past the last
                        // real point.
                        this.GetColors(out surfaceColor, out outlineColor, this.ChartColorModel, numericSeries.Points.Count, columnIndex, val, colorApp, null, data, true, true);
                        the_pieChart.AddSlice(totalOfOthers, surfaceColor, outlineColor, pieApp.BreakOthersSlice, columnIndex, lastIndexOfOthers, columnIndex, data.GetRowLabel(lastIndexOfOthers) as String, numericSeries.Points[lastIndexOfOthers], numericSeries, true, pieApp.OthersCategoryText, this.othersArrayList);
					}
					else
					{
						// Without a series, the row index for the color lookup is the data's row
						// count when a SimpleColorModel colors by row, and its column count
						// otherwise.
						int itemCount = 0;
						if ((this.ChartColorModel is SimpleColorModel) && ((SimpleColorModel)this.ChartColorModel).GetColorByRow() == true)
						{
							itemCount = this.data.GetRowCount();
						}
						else
						{
							itemCount = this.data.GetColumnCount();
						}

						this.GetColors( out surfaceColor, out outlineColor, this.ChartColorModel, itemCount, columnIndex, val, colorApp, null, data, true, true );
                        the_pieChart.AddSlice(totalOfOthers, surfaceColor, outlineColor, pieApp.BreakOthersSlice, columnIndex, lastIndexOfOthers, columnIndex, data.GetRowLabel(lastIndexOfOthers) as String, null, null, true, pieApp.OthersCategoryText, this.othersArrayList);
					}

				}
				numericSeries = null;
				
			}//End of pie series

			// GENERATE PIE	
			the_pieChart.Initialize( );
			ArrayList fillPrimitives	= the_pieChart.GetFillPrimitives( );
			ArrayList outlinePrimitives = the_pieChart.GetOutlinePrimitives( );
			
			PreparePathPrimitives( outlinePrimitives, fillPrimitives, colorApp, scene, view3dApp, ChartType.PieChart3D );

			if (pieApp.Labels.Visible == true)
			{
				//** LETS GIVE THE LABELS PRIORITY IN BEING DRAWN
                foreach (Label3DPosition label in the_pieChart.labelsTop)
					CreateLabelElements( label, pieApp, scene, this.ChartCore, OuterBound );
          
				foreach (Label3DPosition label in the_pieChart.labelsBottom)
                    CreateLabelElements(label, pieApp, scene, this.ChartCore, OuterBound);
			}
        }

		// renders all the labels for a pie or doughnut.
        internal static void CreateLabelElements(Label3DPosition label, PieChartAppearance pieApp, SceneGraph scene, ChartCore core, System.Drawing.Rectangle outerBounds)
        {
			// This overload unpacks the pie label appearance. Color.Empty makes the leader line
			// take the slice color, and labels are neither pushed out nor laid out in a bounding
			// box.
			CreateLabelElements(label, 
				pieApp.Labels.FormatString,
				pieApp.Labels.Font,
				pieApp.Labels.BorderColor,
				pieApp.Labels.FillColor,
				pieApp.Labels.BorderThickness,
				scene, core,
				pieApp.Labels.LeaderLineThickness,
				pieApp.Labels.LeaderLinesVisible,
				pieApp.Labels.LeaderEndStyle,
				pieApp.Labels.LeaderDrawStyle,
				pieApp.Labels.BorderDrawStyle,
				pieApp.Labels.FontColor,
				Color.Empty,
				outerBounds,
				false, false, StringAlignment.Center, StringAlignment.Center);
		}
		
		internal static void CreateLabelElements(Label3DPosition label, 
			string formatString,
			System.Drawing.Font font,
			System.Drawing.Color borderColor,
			System.Drawing.Color fillColor,
			int borderThickness,
			SceneGraph scene, ChartCore core,
			int leaderLineThickness,
            bool leaderLinesVisible,
            LineCapStyle leaderEndStyle,
            LineDrawStyle leaderDrawStyle,
            LineDrawStyle borderDrawStyle,
			Color fontColor,
			Color leaderLineColor,
			Rectangle outerBounds,
			bool pushLabelsOut,
			bool useBoundingRect,
			StringAlignment hAlign,
			StringAlignment vAlign
			)
        {
            // The line runs from the label position (p1) to the axis anchor (p2). Only p2 is moved
            // by the horizontal corrections below.
            Line aLine = new Line(
							new Point((int)label.LabelPosition.X,	(int)label.LabelPosition.Y),
							new Point((int)label.AxisPosition.X,	(int)label.AxisPosition.Y),
							new LineStyle(
								LineCapStyle.NoAnchor, 
								leaderEndStyle, 
								leaderDrawStyle));
			
			// With no explicit leader color, the line uses the slice's color.
			if (leaderLineColor == System.Drawing.Color.Empty)
			{
				aLine.PE.Stroke	= label.color;
			}
			else
			{
				aLine.PE.Stroke = leaderLineColor;
			}

			aLine.PE.StrokeWidth = leaderLineThickness;

			// Building the text also decides its alignment, which picks the box placement below.
			Text aLabel = CreatePieLabel(label, formatString, core, font, fontColor);

			SizeF textSize = Platform.GetStringSizePixels( aLabel.GetTextString(), font );

			// The measured text is padded 10% in width and 20% in height, so 50×12 becomes 55×14.
			Size labelSize = new Size((int)(textSize.Width	* 1.1F),
									  (int)(textSize.Height * 1.2F));

			Rectangle newBounds;

            // For inner labels
			if (aLabel.labelStyle.HorizontalAlign == StringAlignment.Near)
			{
				newBounds = new Rectangle(
						new Point((int)label.AxisPosition.X,
						(int)label.AxisPosition.Y - labelSize.Height / 2),
						labelSize);
			}
			else // For Outer labels
			{
				newBounds = new Rectangle(
								new Point((int)label.AxisPosition.X - labelSize.Width,
								(int)label.AxisPosition.Y - labelSize.Height / 2),
								labelSize );
			}

			// see if our new bounds exceeds the bounds of the control
			int delta_x1 = Math.Max(0, outerBounds.Left - newBounds.Left);
			// With outer bounds 0..400 and a box at 380..440, delta_x2 is 40 and delta_x is -40,
			// moving the box to 340..400. A box sticking out 15 on the left moves right by 15.
			int delta_x2 = Math.Max(0, newBounds.Right - outerBounds.Right);

			// set the new line endpoint and label bounds to reposition the
			// label horizontally so it doesn't overlap the control bounds
			int delta_x = delta_x1 - delta_x2;
			// The line end, the text and the box all move by the same amount so they stay
			// together.
			aLine.p2.Offset(delta_x, 0);
			aLabel.bounds.Offset(delta_x, 0);
			newBounds.Offset(delta_x, 0);

			// Push them out all the way to the left or right (whichever is closer)
			if (pushLabelsOut)
			{ 
				// Whichever edge is nearer wins. A box at 50..105 in 0..400 has leftDelta 50 and
				// rightDelta 295, so it moves flush to the left edge.
				int leftDelta = newBounds.Left - outerBounds.Left;
				int rightDelta = outerBounds.Right - newBounds.Right;

				if (leftDelta < rightDelta)
				{
					aLine.p2.Offset(-leftDelta, 0);
					aLabel.bounds.Offset(-leftDelta, 0);
					newBounds.Offset(-leftDelta, 0);
				}
				else
				{
					aLine.p2.Offset(rightDelta, 0);
					aLabel.bounds.Offset(rightDelta, 0);
					newBounds.Offset(rightDelta, 0);
				}
			}

			if (useBoundingRect == true)
			{
				// The text is laid out inside the box with the given alignments instead of staying
				// anchored at its own point.
				aLabel.bounds = newBounds;
			
				aLabel.labelStyle.HorizontalAlign	= hAlign;
				aLabel.labelStyle.VerticalAlign		= vAlign;
			}

			Box aBox = new Box(newBounds,
				new LineStyle(	LineCapStyle.NoAnchor,
								LineCapStyle.NoAnchor,
								borderDrawStyle));
		
			// Opacity comes from each color's alpha channel.
			aBox.PE.StrokeOpacity = borderColor.A;
			aBox.PE.Stroke = borderColor;
			aBox.PE.StrokeWidth = borderThickness;

			// With no fill color set, the box takes the slice's color.
			if (fillColor == System.Drawing.Color.Empty)
			{
				aBox.PE.Fill = label.color;
				aBox.PE.FillOpacity = label.color.A;
			}
			else
			{
				aBox.PE.Fill = fillColor;
				aBox.PE.FillOpacity = fillColor.A;
			}

			if (borderThickness == 0)
			{
				// A zero-width border is drawn in the fill color, so no outline shows.
				aBox.PE.Stroke			= aBox.PE.Fill;
				aBox.PE.StrokeOpacity	= aBox.PE.FillOpacity;
			}

			// The box is added to the scene before its text.
			scene.Add(aBox);
			scene.Add(aLabel);

            // The leader line is drawn only when neither of its ends falls inside the label box.
            if (leaderLinesVisible &&
				 Geometry.PointInsideRectangle(aLine.p1, newBounds) == false &&
				 Geometry.PointInsideRectangle(aLine.p2, newBounds) == false)
				scene.Add( aLine );

		}
        
		// Backwards compatibility overload
        internal static Text CreatePieLabel(Label3DPosition label, PieChartAppearance pieApp, ChartCore core)
        {
            return CreatePieLabel(label, pieApp.Labels.FormatString, core, pieApp.Labels.Font, pieApp.Labels.FontColor);
        }

        internal static Text CreatePieLabel(Label3DPosition label, 
				string formatString, ChartCore core, System.Drawing.Font font, Color fontColor)
        {
            // These keywords are written into the shared core environment and overwritten for
            // every label just before formatting.
            core.Environment["DATA_VALUE"] = label.Value;
            core.Environment["ITEM_LABEL"] = label.Label;
            core.Environment["PERCENT_VALUE"] = label.PercentValue;
            string labelStr = LabelFormatter.replaceKeywords(core.Environment, formatString);

            LabelStyle ls = new LabelStyle();
            ls.Font		= font;
			ls.FontColor	= fontColor;

			int offset = 0;

			// A label lying right of its anchor is Far-aligned and pulled 3 px left of the anchor.
			// Otherwise it is Near-aligned and starts 3 px to the right.
			if (label.LabelPosition.X > label.AxisPosition.X)
			{
				offset -= 3;				
				ls.HorizontalAlign = StringAlignment.Far;
			}
			else
			{
				offset += 3;
				ls.HorizontalAlign = StringAlignment.Near;
			}

            return new Text(new Point((int)label.AxisPosition.X + offset,
										   (int)(label.AxisPosition.Y)),
								 labelStr, ls);
		}


		public double RadianToDegree(double theta)
		{
			// Converts radians to degrees and wraps into 0..360. For example, -π/2 gives -90,
			// which becomes 270, and 3π gives 540, which becomes 180. Exactly 360 is left as 360.
			double radian = theta * 180 / Math.PI;

			while (radian > 360)
				radian -= 360;
			while (radian < 0)
				radian += 360;

			return radian;
		}

        [Obsolete("Please use Infragistics.UltraChart.Core.Util.Geometry.DegreeToRadian instead.")]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
		public double DegreeToRadian(double degree)
		{
			// Delegates to the shared geometry helper.
			return Geometry.DegreeToRadian(degree);
		}

		public int GetSliceCount()
		{
			return sliceCount;
		}

		public double GetOthersValue()
		{
			return othersCumulativeTotal;
		}

		public override string GetDataInvalidMessage()
		{
			// Returns the resource string for invalid data.
			return SR.GetString( "SR_1006" );
		}

		public ArrayList GetOthersListValue()
		{
			return othersArrayList;
		}
	}
}
