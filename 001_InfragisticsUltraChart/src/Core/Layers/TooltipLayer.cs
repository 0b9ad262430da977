/*
 * Builds the scene graph for a chart tooltip. The entry point takes the primitive under
 * observation and reads the tooltip format string from the tooltip appearance. It writes keyword
 * values from the primitive, its tags and its chart event info into the chart core's shared
 * Environment dictionary. It then expands the keywords with LabelFormatter and hands the result to
 * the string overload, which adds a bordered box and centered text sized to that string.
 * DrawChartSpecificTooltips runs first: it sets per-chart-type keys and may rewrite the format,
 * dropping tokens for missing values or expanding an "others" slice into a list. Keys written
 * later, such as DATA_VALUE, ITEM_LABEL and SERIES_LABEL, replace what that step set, and
 * Environment entries from one call remain until overwritten.
 */
using System;
using System.Drawing;
using System.Data;
using System.Collections;
using System.Text;
using Infragistics.Win;
using Infragistics.UltraChart.Core.Primitives;
using Infragistics.UltraChart.Core.Util;
using Infragistics.UltraChart.Data.Series;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Shared.Styles;
using Infragistics.UltraChart.Shared.Events;
using Infragistics.UltraChart.Resources;

namespace Infragistics.UltraChart.Core.Layers
{
	/// <summary>
	/// Creates the scenegraph for the tooltip layer based on the current chart state, and
	/// triggered primitive comprehension state of the tooltip layer.
	/// </summary>
	public  class TooltipLayer : Layer
	{
		#region Member Variables

		/// <summary>
		/// Holds the text last passed to the string overload of FillSceneGraph, which is the
		/// already-formatted string when it comes from the primitive overload. It is reset to empty
		/// at the start of each primitive call, so it stays empty when no chart info is found.
		/// </summary>
		private string tooltiptext = String.Empty;

		#endregion Member Variables

		#region Constructors
		/// <summary>
		/// Layer containing the procedural domains concerning with managing the tooltips
		/// that are shown in the chart zone.
		/// </summary>
		public TooltipLayer( IChartComponent component, ChartCore core ) : base( component, core )
		{
			// The base constructor has already received both arguments before these checks run,
			// since the base call precedes the body.
			if ( component == null )
				throw new ArgumentNullException( "component" );

			if ( core == null )
				throw new ArgumentNullException( "core" );
		}
		#endregion Constructors

		#region Protected Methods

		#region GetAppearance
		/// <summary>
		/// Obtains the tooltip appearance for the chart
		/// </summary>
		public override ChartAppearance GetAppearance()
		{
			// Callers cast this result to WinTooltipAppearance, so the component must return that
			// type for the Tooltip appearance kind.
			return this.component.GetChartAppearance( ChartAppearanceTypes.Tooltip );
		}
		#endregion GetAppearance


		#region FillSceneGraph
		/// <summary>
		/// Inserts primitives into the scenegraph associated with the tooltip layer.
		/// </summary>
		/// <param name="scene">Primitive structure of the tooltip that will be used to paint itself.</param>
		/// <param name="text">Text associated with the tooltip.</param>
		/// <remarks>It is assumed that the scene graph that was sent to this routine was a new scene graph
		/// that represents a new layer.</remarks>
		public void FillSceneGraph( SceneGraph scene, string text )
		{
			//Obtain the appearance of the tooltip
			WinTooltipAppearance app = (WinTooltipAppearance)this.GetAppearance();

			// Calculate the Size of the Tooltip Box
			SizeF size		= Platform.GetStringSizePixels( text, app.Font );


			// Truncates the measured float size: a 52.7 x 13.4 string gives a 52 x 13 rectangle,
			// and outerBounds then becomes 53 x 14.
			int w	= (int)size.Width;
			int h	= (int)size.Height;

			// The box and the text share this origin-based rectangle, so both are laid out in the
			// tooltip's own coordinates.
			Rectangle rect	= new Rectangle( 0, 0, w, h );

			// Add one pixel border for round off errors.
			this.outerBounds	= rect;
			this.outerBounds.Width  += 1;
			this.outerBounds.Height += 1;

			// Draw the Border
			LineStyle linestyle = new LineStyle();
			linestyle.DrawStyle	= app.BorderStyle;

			Box bx				= new Box( rect, linestyle ); 

			// With zero border thickness the stroke takes the back color, so the outline blends
			// into the fill instead of showing.
			if ( app.BorderThickness == 0 )
			{ 
				bx.PE.Stroke		= app.BackColor;
				bx.PE.StrokeOpacity = app.AlphaLevel;
			}
			else
			{
				bx.PE.Stroke		= app.BorderColor;
				bx.PE.StrokeOpacity = app.AlphaLevel;
			}
			
			bx.PE.FillOpacity	= app.AlphaLevel;
			bx.PE.Fill			= app.BackColor;

			// A paint element set on the appearance replaces the whole one built above, discarding
			// the stroke, fill and opacity just assigned.
			if ( app.PE != null )
				bx.PE = app.PE;

			scene.Add( bx );

			// Draw the Text
			LabelStyle   lbls	= new LabelStyle();
			lbls.Font			= app.Font;
			lbls.FontColor		= app.FontColor;
			lbls.VerticalAlign  = StringAlignment.Center;
			lbls.HorizontalAlign= StringAlignment.Center;

			// Centered both ways in the same rectangle the box uses, so the text sits inside the
			// border.
			Text t				= new Text( rect, text, lbls );
			scene.Add( t );

			// Stored so the Text property reports what was drawn.
			this.tooltiptext = text;
		}

		private string GetTooltipFormat(ChartType currentChart, Primitive primitiveUnderObservation)
		{
			WinTooltipAppearance app = (WinTooltipAppearance)this.GetAppearance();

			return GetTooltipFormat(currentChart, primitiveUnderObservation, app, this.ChartCore);
		}

		/// <summary>
		/// Returns empty when tooltips are set to Never or the format is null or empty. Otherwise,
		/// for a composite chart, it uses the primitive's own chart type before delegating. The
		/// chart-specific step runs here, so it writes its Environment keys before FillSceneGraph
		/// writes the general ones.
		/// </summary>
		internal static string GetTooltipFormat(ChartType currentChart, Primitive primitiveUnderObservation, WinTooltipAppearance tooltipApp, ChartCore chartCore)
		{
			if (tooltipApp.Display == TooltipDisplay.Never || tooltipApp.FormatString == null)
			{
				return String.Empty;
			}
			
			if (tooltipApp.FormatString == "")
			{
				return String.Empty;
			}


			String toolTipFormatString = tooltipApp.FormatString;
			
			
			if (currentChart == ChartType.Composite)
			{
				currentChart = primitiveUnderObservation.Chart;
			}

			return DrawChartSpecificTooltips(toolTipFormatString, currentChart, chartCore, primitiveUnderObservation, chartCore.GetChartInfoFromPrimitive(primitiveUnderObservation));
		}

		/// <summary>
		/// Renders the tooltip for one primitive. Drawing happens only when chart info is found for
		/// the primitive, and keyword replacement uses the Environment as it stands after all the
		/// assignments below.
		/// </summary>
		public void FillSceneGraph( SceneGraph scene, Primitive primitiveUnderObservation )
		{
			string text = null;
			this.tooltiptext = string.Empty;

			text = GetTooltipFormat(this.ChartCore.ChartType, primitiveUnderObservation);

			ChartDataEventArgs primitiveInfoWrapper = this.Core.GetChartInfoFromPrimitive( primitiveUnderObservation );

			// Each tag is copied under its own key, so any tag key can be used as a keyword in the
			// format string.
			if (primitiveUnderObservation != null && primitiveUnderObservation.Tags != null)
			{
				foreach ( Object item in primitiveUnderObservation.Tags.Keys )
				{
					this.ChartCore.Environment[ item ] = primitiveUnderObservation.Tags[item];
				}
			}

			if ( primitiveUnderObservation.DataPoint is NumericTimeDataPoint )
			{
				// Exposes the time component of time-based points as the TIME_VALUE keyword.
				this.ChartCore.Environment[ "TIME_VALUE"  ] = ((NumericTimeDataPoint)primitiveUnderObservation.DataPoint).TimeValue;
			}

			if ( primitiveInfoWrapper != null )
			{
				Layer layer = null;

				// In a composite chart the layer comes from the primitive; otherwise, or if it
				// has none, the main chart layer is used.
				if ( this.ChartCore.ChartType == ChartType.Composite )
				{
					layer = primitiveUnderObservation.Layer;
				}

				if ( layer == null )
				{
					layer = this.ChartCore.GetChartLayer( );
				}

				this.ChartCore.Environment["ITEM_LABEL"  ] = primitiveInfoWrapper.RowLabel;

				// Gantt layers keep the "start ... end" DATA_VALUE set by
				// DrawChartSpecificTooltips instead of the event's data value.
				if ( layer is GanttLayer == false )
				{
					this.ChartCore.Environment["DATA_VALUE"  ] = primitiveInfoWrapper.DataValue;
				}

				this.ChartCore.Environment["DATA_ROW"  ] = primitiveInfoWrapper.DataRow;
				this.ChartCore.Environment["DATA_COLUMN"  ] = primitiveInfoWrapper.DataColumn;

				if ( primitiveUnderObservation is Wedge )
				{
					// The percentage comes from the wedge for a flat pie layer and from the same
					// primitive viewed as a Path for a 3D pie layer.
					if ( layer is PieLayer )
					{
						this.ChartCore.Environment[ "PERCENT_VALUE" ] = ( (Wedge)primitiveUnderObservation ).Percent;
					}
					else if ( layer is Pie3DLayer )
					{
						this.ChartCore.Environment[ "PERCENT_VALUE" ] = ( (Path)primitiveUnderObservation ).Percent;
					}
				}

				this.ChartCore.Environment["SERIES_LABEL"  ] = primitiveInfoWrapper.RowLabel;

				DataAppearance app = (DataAppearance)this.component.GetChartAppearance( ChartAppearanceTypes.Data );

				// Overrides the labels set above: when swapped, ITEM_LABEL is the row label and
				// SERIES_LABEL the column label; otherwise the reverse.
				if ( app.SwapRowsAndColumns )
				{
					this.ChartCore.Environment["ITEM_LABEL"  ] = primitiveInfoWrapper.RowLabel;
					this.ChartCore.Environment["SERIES_LABEL"  ] = primitiveInfoWrapper.ColumnLabel;
				}
				else
				{
					this.ChartCore.Environment["ITEM_LABEL"  ] = primitiveInfoWrapper.ColumnLabel;
					this.ChartCore.Environment["SERIES_LABEL"  ] = primitiveInfoWrapper.RowLabel;
				}

				// Tells the label formatter that this text is rendered on the adornment layer.
				this.ChartCore.Environment["LABEL_RENDER_LOCATION"] = LabelRenderLocation.AdornmentLayer;
				// Apply the format to the tooltip to receive 
				this.FillSceneGraph( scene , LabelFormatter.replaceKeywords( this.Core.Environment, text ) );
			}
		}

		internal static string DrawChartSpecificTooltips(string toolTipFormatString, ChartType chartType, ChartCore core, Primitive prim, ChartDataEventArgs primInfo)
		{
			// Sets chart-type-specific keywords and may return a rewritten format; chart types not
			// listed leave both the Environment and the format unchanged.
			switch (chartType)
			{

				case ChartType.StackBarChart:
				case ChartType.StackColumnChart:
					
					// Stacked charts report the primitive's own value plus the accumulated total
					// of the stacked elements.
					core.Environment[ "DATA_VALUE" ] = prim.Value;
					core.Environment[ "DATA_VALUE_ACCUMULATED_ELEMENT" ] = prim.AccumulatedElementsValue;
					break;

				case ChartType.GanttChart:
					
					// Gantt primitives carry a start/end DateTime pair. DATA_VALUE becomes both
					// short dates joined by " ... ", and the raw times are also exposed.
					DateTime[] ent = (DateTime[])prim.Value;
					core.Environment["DATA_VALUE" ] = ent[0].ToShortDateString() + " ... " +  ent[1].ToShortDateString();
					core.Environment["START_TIME" ] = ent[0];
					core.Environment["END_TIME" ] = ent[1];

					if (prim.Tags != null && prim.Tags.ContainsKey("TIME_ENTRY_INDEX"))
					{
						core.Environment["TIME_ENTRY_INDEX"] = prim.Tags["TIME_ENTRY_INDEX"];
					}
					break;

				case ChartType.FunnelChart:
				case ChartType.FunnelChart3D:
				case ChartType.PyramidChart:
				case ChartType.PyramidChart3D:
				case ChartType.ConeChart3D:
						// Funnel, pyramid and cone charts only expand the format when the
						// primitive is their "others" point.
						toolTipFormatString = DoMultiValueLabellingForFunnelChartsTooltips(core, toolTipFormatString, prim);
					break;

				case ChartType.PieChart:
				case ChartType.DoughnutChart:
					// Expansion happens only when the format has a DATA_VALUE token and the
					// slice's row label equals the others-category text. The appearance comes from
					// the main chart layer, falling back to the primitive's own layer when the
					// main layer is not a pie.
					if ((toolTipFormatString.IndexOf("<DATA_VALUE") != -1) && (primInfo != null))
					{
						PieChartAppearance a = core.GetChartLayer().GetAppearance() as PieChartAppearance;
						
						if (a == null && prim != null)
						{
							Layer layer = prim.Layer;

							if (layer != null)
							{
								a = layer.GetAppearance() as PieChartAppearance;
							}
						}

						if ((a != null) && (primInfo.RowLabel == a.OthersCategoryText))
							toolTipFormatString = DoMultiValueLabellingForPieChartsToolTips(core, toolTipFormatString, prim);
					}
					break;
				case ChartType.PieChart3D:
				case ChartType.DoughnutChart3D:
					if ((toolTipFormatString.IndexOf("<DATA_VALUE") != -1) && (primInfo != null))
					{
						PieChartAppearance app = core.GetChartLayer().GetAppearance() as PieChartAppearance;
						if (primInfo.RowLabel == app.OthersCategoryText)
							toolTipFormatString = DoMultiValueLabellingForPieChartsToolTips(core, toolTipFormatString, prim);
					}
					break;
				case ChartType.HeatMapChart:
					object[] cornerValues = (object[])prim.Value;
					int beginIndex = 0;
					int endIndex = 0;
					string token = "";
					// Keyword names for the four heat-map corners, in the same order as the corner
					// values array.
					string[] valueArry = new string [4] {"DATA_VALUE_TOPLEFT", "DATA_VALUE_TOPRIGHT", "DATA_VALUE_BOTTOMLEFT", "DATA_VALUE_BOTTOMRIGHT"};
					for (int i = 0; i < 4; i++)
					{
						// A missing corner drops its token, up to the first ">", from the format.
						// For example, "<DATA_VALUE_TOPLEFT:0.0> / <DATA_VALUE_TOPRIGHT>" with a
						// null top-left becomes " / <DATA_VALUE_TOPRIGHT>".
						if (cornerValues[i] == null)
						{
							beginIndex = toolTipFormatString.IndexOf("<" + valueArry[i]);
							if (beginIndex > -1)
							{
								endIndex = toolTipFormatString.IndexOf(">", beginIndex);
								token = toolTipFormatString.Substring(beginIndex, endIndex - beginIndex + 1);
								toolTipFormatString = toolTipFormatString.Replace(token, "");
							}
						}
						else
						{
							core.Environment[ valueArry[i] ] = cornerValues[i];
						}
					}
					// DATA_VALUE mirrors the first corner, the top-left, even when that corner is
					// null.
					core.Environment[ "DATA_VALUE" ] = cornerValues[ 0 ];
					break;

				case ChartType.ScatterChart:
				case ChartType.ScatterLineChart:
				case ChartType.PolarChart:
				case ChartType.ProbabilityChart:
					// Point values arrive either as an [x, y] array or as a plain value whose x
					// comes from the primitive's column.
					object[] objectValue = prim.Value as object[];
					if (objectValue != null)
					{
						core.Environment[ "DATA_VALUE_X" ] = objectValue[ 0 ];
						core.Environment[ "DATA_VALUE_Y" ] = objectValue[ 1 ];
						core.Environment[ "DATA_VALUE" ] = objectValue[ 1 ];
					}
					else
					{
						core.Environment[ "DATA_VALUE_X" ] = prim.Column;
						core.Environment[ "DATA_VALUE_Y" ] = prim.Value;
						core.Environment[ "DATA_VALUE" ] = prim.Value;
					}
					break;

				case ChartType.BubbleChart:
					// Bubble values are ordered [x, y, radius], and DATA_VALUE reports the radius.
					object[] bVal = (object[])prim.Value;
					core.Environment[ "DATA_VALUE_X" ] = bVal[ 0 ];
					core.Environment[ "DATA_VALUE_RADIUS" ] = bVal[ 2 ];
					core.Environment[ "DATA_VALUE_Y" ] = bVal[ 1 ];
					core.Environment[ "DATA_VALUE" ] = bVal[ 2 ];
					break;

				case ChartType.AreaChart:	
				case ChartType.SplineAreaChart:
					// Area values are ordered [left neighbour, current, right neighbour]. A null
					// neighbour removes its LEFT or RIGHT token from the format, as the heat-map
					// case does.
					object[] areaVal = (object[])prim.Value;
					int areaBeginIndex = 0;
					int areaEndIndex = 0;
					string areaToken = "";
					if (areaVal[ 0 ] == null)
					{
						areaBeginIndex = toolTipFormatString.IndexOf("<DATA_VALUE_LEFT");
						if (areaBeginIndex > -1)
						{
							areaEndIndex = toolTipFormatString.IndexOf(">", areaBeginIndex);
							areaToken = toolTipFormatString.Substring(areaBeginIndex, areaEndIndex - areaBeginIndex + 1);
							toolTipFormatString = toolTipFormatString.Replace(areaToken, "");
						}
					}
					else
					{
						core.Environment[ "DATA_VALUE_LEFT" ] = areaVal[ 0 ];
					}
					if (areaVal[ 2 ] == null)
					{
						areaBeginIndex = toolTipFormatString.IndexOf("<DATA_VALUE_RIGHT");
						if (areaBeginIndex > -1)
						{
							areaEndIndex = toolTipFormatString.IndexOf(">", areaBeginIndex);
							areaToken = toolTipFormatString.Substring(areaBeginIndex, areaEndIndex - areaBeginIndex + 1);
							toolTipFormatString = toolTipFormatString.Replace(areaToken, "");
						}
					}
					else
					{
						core.Environment[ "DATA_VALUE_RIGHT" ] = areaVal[ 2 ];
					}
					core.Environment[ "DATA_VALUE" ] = areaVal[ 1 ];
					break;

				case ChartType.BoxChart:

					// DATA_VALUE equals the minimum. ITEM_LABEL comes from the box set and
					// SERIES_LABEL from the primitive's series.
					BoxSet set = prim.DataPoint as BoxSet;
					core.Environment[ "DATA_VALUE_MIN" ] = core.Environment[ "DATA_VALUE" ] = set.Min;
					core.Environment[ "DATA_VALUE_MAX" ] = set.Max;
					core.Environment[ "DATA_VALUE_Q1" ] = set.Q1;
					core.Environment[ "DATA_VALUE_Q2" ] = set.Q2;
					core.Environment[ "DATA_VALUE_Q3" ] = set.Q3;
					core.Environment["ITEM_LABEL"  ] = set.Label;
					core.Environment["SERIES_LABEL"  ] = prim.Series.Label;
					
					break;
			}
	
			return toolTipFormatString;
		}
		/// <summary>
		/// Returns the format unchanged unless the primitive's layer is a 2D or 3D hierarchical
		/// layer and its data point is that layer's others point, compared by reference.
		/// </summary>
		internal static string DoMultiValueLabellingForFunnelChartsTooltips(ChartCore core, string tooltipFormatString, Primitive primitiveUnderObservation)
		{
			NumericDataPointCollection valuesInOthers;
			NumericDataPoint othersPoint;

			if (primitiveUnderObservation.Layer is HierarchicalLayer)
			{
				HierarchicalLayer funnelLayer = (HierarchicalLayer)primitiveUnderObservation.Layer;
				valuesInOthers = funnelLayer.PointsInOthers;
				othersPoint = funnelLayer.OthersPoint;
			}
			else if (primitiveUnderObservation.Layer is Hierarchical3DLayer)
			{
				Hierarchical3DLayer funnelLayer = (Hierarchical3DLayer)primitiveUnderObservation.Layer;
				valuesInOthers = funnelLayer.PointsInOthers;
				othersPoint = funnelLayer.OthersPoint;
			}
			else
				return tooltipFormatString;
			if ((valuesInOthers != null) && (primitiveUnderObservation.DataPoint == othersPoint))
			{
				double[] dblArray = new double[valuesInOthers.Count];
				for (int i = 0; i < valuesInOthers.Count; i++)
				{
					dblArray[i] = valuesInOthers[i].Value;
				}
				return GetOthersDataValueFormatString(core, tooltipFormatString, dblArray );
			}
			return tooltipFormatString;
		}

		/// <summary>
		/// Expands the first "&lt;DATA_VALUE" token into one formatted value per entry, joined by
		/// ", ". For example, a token "&lt;DATA_VALUE:0&gt;" with values 3 and 5 becomes "3, 5",
		/// and every occurrence of that token is replaced.
		/// </summary>
		static private string GetOthersDataValueFormatString(ChartCore core, string tooltipFormatString, double[] valuesInOthers )
		{
			int beginIndex = tooltipFormatString.IndexOf("<DATA_VALUE");
			if (beginIndex < 0)
				return tooltipFormatString;
			int endIndex = tooltipFormatString.IndexOf( ">", beginIndex);
			string token = tooltipFormatString.Substring( beginIndex, endIndex - beginIndex + 1);
			StringBuilder sb = new StringBuilder();
			foreach (double value in valuesInOthers)
			{
				// Each value is formatted through the Environment, so DATA_VALUE is left holding
				// the last value afterwards.
				core.Environment[ "DATA_VALUE" ] = value;
				sb.Append( LabelFormatter.replaceKeywords( core.Environment, token ) );
				sb.Append(", ");
			}
			// Removes the trailing ", " added after the last value.
			sb.Remove(sb.Length - 2, 2);
			return tooltipFormatString.Replace(token, sb.ToString() );
		}

		/// <summary>
		/// Takes the others values from an "OthersList" tag when the primitive has one. Otherwise
		/// it uses the flat pie layer (the primitive's own layer first, then the chart layer), or
		/// else the chart's 3D pie layer. An empty or null list leaves the format unchanged.
		/// </summary>
		static private string DoMultiValueLabellingForPieChartsToolTips(ChartCore core, string toolTipFormatString, Primitive primitiveUnderObservation)
		{
			ArrayList valuesInOthers;
			if (primitiveUnderObservation != null && primitiveUnderObservation.Tags != null && primitiveUnderObservation.Tags.ContainsKey("OthersList") && primitiveUnderObservation.Tags["OthersList"] is ArrayList)
			{
				valuesInOthers = primitiveUnderObservation.Tags["OthersList"] as ArrayList;
			}
			else if (core.ChartType == ChartType.PieChart || core.ChartType == ChartType.DoughnutChart || primitiveUnderObservation.Layer is PieLayer)
			{
				// In a composite chart the flat pie is the primitive's own layer.
				PieLayer layer = primitiveUnderObservation.Layer as PieLayer ?? (PieLayer)core.GetChartLayer();
				valuesInOthers = layer.GetOthersListValue();
			}
			else
			{
				Pie3DLayer layer = (Pie3DLayer)core.GetChartLayer();
				valuesInOthers = layer.GetOthersListValue();
			}

			if (valuesInOthers != null && valuesInOthers.Count > 0)
			{
				double[] dblArray = new double[valuesInOthers.Count];
				for ( int i = 0; i < dblArray.Length; i++ )
				{
					// An unboxing cast, so each list element must be a boxed double or an
					// InvalidCastException is thrown.
					dblArray[i] = (double)valuesInOthers[i];
				}
				toolTipFormatString = GetOthersDataValueFormatString( core, toolTipFormatString, dblArray );
			}
			return toolTipFormatString;
		}

		#endregion FillSceneGraph

		#endregion Protetected Methods

		#region Public Properties
		
		#region Text
		/// <summary>
		/// Text inside the bordered rectangle of the tooltip
		/// </summary>
		public String Text
		{ 
			// Returns the text drawn by the last FillSceneGraph call, or empty if nothing was
			// drawn since the last reset.
			get 
			{ 
				return this.tooltiptext; 
			} 
		}
		#endregion Text

		#endregion Public Properties
	}

}
