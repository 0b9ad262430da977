/*
 * Writes a chart as an SVG document into a stream through an XmlTextWriter. CreateFile must run
 * first: it stores the chart control and the event function name, creates the writer and opens the
 * root svg element, which it leaves open. For each primitive, SetPrimitiveValues works out a
 * javascript click URL and tooltip text. OpenSection then opens a link, a transform group and a
 * clip group as needed, so elements written before CloseSection end up inside them, and
 * ClosePrimitiveValues clears the per-primitive strings. CloseFile ends any open sections, appends
 * a hidden tooltip group and its script, and ends the document.
 */
using System;
using System.IO;
using System.Xml;
using System.Text;
using System.Drawing;
using System.Drawing.Imaging;
using System.Collections;

using Infragistics.UltraChart.Shared.Styles;
using Infragistics.UltraChart.Core.Rendering;
using Infragistics.UltraChart.Core.Primitives;
using Infragistics.UltraChart.Core.Layers;
using Infragistics.UltraChart.Core.Util;
using Infragistics.UltraChart.Shared.Events;
using System.Globalization;

namespace Infragistics.UltraChart.Render
{
	internal class SvgContainer
	{		
		/// <summary>
		/// Name of a function called on the page's top window when a primitive is clicked; while it
		/// is empty no click URL is built.
		/// </summary>
		private string eventFunctionName = "";	    
        private GradientStyle gradientStyle = GradientStyle.None;
		private string urlString = "";
		/// <summary>
		/// Null until CreateFile runs, and every method that writes depends on it.
		/// </summary>
		private XmlTextWriter svgTextWriter = null;
		/// <summary>
		/// Counts the elements OpenSection has started that CloseSection still has to end.
		/// </summary>
		private int sectionLevel = 0;
		/// <summary>
		/// Incremented for each clip path, so ids run ClipRegion1, ClipRegion2, and so on, and stay
		/// unique within one document.
		/// </summary>
		private int regionID = 0;
		internal string toolTipString = "";
		internal ArrayList programPrimitive = new ArrayList( );      
        private Win.UltraWinChart.UltraChart chartControl = null;

		internal SvgContainer()
		{
		}

		/// <summary>
		/// Makes a value usable inside a single-quoted JavaScript string. Backslashes are doubled
		/// first so the backslashes added for quotes and line breaks are not doubled again; O'Neil
		/// becomes O\'Neil, and null gives an empty string.
		/// </summary>
		private static string EscapeScriptString(object value)
		{
			if (value == null)
			{
				return "";
			}
			return value.ToString().Replace("\\", "\\\\").Replace("'", "\\'").Replace("\r", "\\r").Replace("\n", "\\n");
		}

		internal void SetPrimitiveValues(Primitive primitive)
		{
			ChartDataEventArgs chartDataEventArgs = null;
			// Any failure to look up chart data leaves the args null, so no URL is built and the
			// tooltip is set empty.
			try
			{
				chartDataEventArgs = chartControl.chartCore.GetChartInfoFromPrimitive(primitive);
			}
			catch {}

			// urlString is not cleared when this branch is skipped; ClosePrimitiveValues is what
			// clears it.
			if(!String.IsNullOrEmpty(eventFunctionName) && chartDataEventArgs != null)
			{
				try
				{
					// With row 2, column 3, value 4.5, labels A and B and layer L this yields
					// javascript:top.fn( null, 2, 3, 4.5, 'A', 'B', 'MOUSE_CLICKED' , 'L' ). The
					// invariant culture keeps the decimal point a dot, since a comma would split
					// the value into two script arguments.
					urlString = "javascript:top." + eventFunctionName + "( " +
						"null" + ", " +
						chartDataEventArgs.DataRow + ", " +
						chartDataEventArgs.DataColumn + ", " +
						chartDataEventArgs.DataValue.ToString(CultureInfo.InvariantCulture) + ", " +
						"'" + EscapeScriptString(chartDataEventArgs.RowLabel) + "', " +
						"'" + EscapeScriptString(chartDataEventArgs.ColumnLabel) + "', " +
						"'" + "MOUSE_CLICKED" + "' " + ", " +
						"'" + EscapeScriptString(chartDataEventArgs.LayerID) + "'" +
						" )";

				}
				catch {}
			}

			if(chartDataEventArgs != null)
			{					
				try
				{
					// The tooltip layer puts the primitive's values (item label, value, row,
					// column) into the environment the format is filled from, as on screen.
					new TooltipLayer(chartControl, chartControl.chartCore).FillSceneGraph(new Infragistics.UltraChart.Core.SceneGraph(), primitive);
					// Keywords in the tooltip format are replaced from the chart environment; if
					// filling or formatting throws, the tooltip falls back to the bare data value.
					toolTipString = Infragistics.UltraChart.Core.Util.LabelFormatter.replaceKeywords(chartControl.chartCore.Environment,
                        TooltipLayer.GetTooltipFormat(chartControl.ChartType, primitive, this.chartControl.Tooltips, chartControl.chartCore) );
				}
				catch
				{
					toolTipString = chartDataEventArgs.DataValue.ToString(CultureInfo.InvariantCulture);
				}
			}
			else
			{
				toolTipString = "";
			}
		}

		/// <summary>
		/// Clears both strings so the next OpenSection does not wrap its output in the previous
		/// primitive's link.
		/// </summary>
		internal void ClosePrimitiveValues()
		{
			toolTipString = "";
			urlString = "";
		}

		/// <summary>
		/// Replaces any existing extension ("chart.png" gives "chart.svg") or adds one if there is
		/// none.
		/// </summary>
		internal static string SetSvgExtension(string fileName)
		{
			return System.IO.Path.ChangeExtension(fileName, "svg");
		}

		/// <summary>
		/// The root is 100% wide and high with preserveAspectRatio none, so the width by height
		/// viewBox is stretched independently in both directions to the host element's size.
		/// </summary>
		internal void CreateFile(Stream stream, string SECU_KEY, Infragistics.Win.UltraWinChart.UltraChart chartControl, int width, int height, string eventName,System.Web.UI.Page page )
		{
			this.chartControl = chartControl;
			eventFunctionName = eventName;
			svgTextWriter = new XmlTextWriter( stream, Encoding.UTF8 );
			svgTextWriter.Formatting = Formatting.Indented;
			svgTextWriter.WriteStartDocument( );
			svgTextWriter.WriteStartElement( "svg" );
			svgTextWriter.WriteAttributeString( "xmlns", XMLNS_SVG );
			svgTextWriter.WriteAttributeString( "xmlns:xlink", XMLNS_XLINK );
			svgTextWriter.WriteAttributeString( "id", chartControl.Name );
			svgTextWriter.WriteAttributeString( "width", "100%" );
			svgTextWriter.WriteAttributeString( "height", "100%" );
			// For width 400 and height 300 the viewBox is "0 0 400 300"; the script in
			// CreateTooltipsScript reads the third and fourth tokens back.
			svgTextWriter.WriteAttributeString( "viewBox", "0 0 " + width.ToString( ) + " " + height.ToString( ) );
			svgTextWriter.WriteAttributeString( "preserveAspectRatio", "none" );
		}

		internal void CloseFile()
		{
			CloseFile( true );
		}

		/// <summary>
		/// Sections are closed first so the tooltip group and script are written directly under the
		/// root svg element, which the following WriteEndElement closes. With closeStream false the
		/// writer is only flushed and the stream stays open.
		/// </summary>
		internal void CloseFile( bool closeStream )
		{
			CloseSection();
			CreateTooltipsScript();
			svgTextWriter.WriteEndElement();
			svgTextWriter.WriteEndDocument();
			svgTextWriter.Flush();
			if( closeStream )
			{
				svgTextWriter.Close();
			}
		}

		/// <summary>
		/// Size comes from the control's Width and Height units when they are set, otherwise from
		/// the pixel numbers passed in.
		/// </summary>
		private void CreateTag( Win.UltraWinChart.UltraChart chartControl, string fileName, int width, int height )
		{
			string toolTip = "";
			string tagWidth;
			string tagHeight;
			string tagName = chartControl.Name;

			if( chartControl.Width != System.Web.UI.WebControls.Unit.Empty )
			{				
				tagWidth = chartControl.Width.ToString();
			}
			else
			{
				tagWidth = width.ToString();
			}
			if( chartControl.Height != System.Web.UI.WebControls.Unit.Empty )
			{
				tagHeight = chartControl.Height.ToString();
			}
			else
			{
				tagHeight = height.ToString();
			}

			string tag = "<embed width=" + tagWidth + " height=" + tagHeight + " style=\"" + toolTip + "\" " +
				"src=\"" + fileName + "\" type=image/svg+xml id=" + tagName + " />";
		}

		/// <summary>
		/// Writes a hidden group holding a background rectangle that sits 17 units above the group
		/// origin and a text element whose tref points at "#active". The script later moves the
		/// group to the pointer and points the tref at the hovered element's id, so the tooltip
		/// shows that element's text.
		/// </summary>
		private void CreateTooltipsScript()
		{
			svgTextWriter.WriteStartElement( "g" );
			svgTextWriter.WriteAttributeString( "id", "tooltips" );
			svgTextWriter.WriteAttributeString( "display", "none" );
			svgTextWriter.WriteStartElement( "rect" );
			svgTextWriter.WriteAttributeString( "id", "tooltipsBackground" );
			GraphicsSvg.SetAttribute( "fill", this.chartControl.Tooltips.BackColor,svgTextWriter );
			GraphicsSvg.SetAttribute( "stroke", this.chartControl.Tooltips.BorderColor,svgTextWriter );
			svgTextWriter.WriteAttributeString( "y", "-17" );
			svgTextWriter.WriteAttributeString( "height", "17" );
			svgTextWriter.WriteAttributeString( "width", "80" );
			svgTextWriter.WriteAttributeString( "shape-rendering", "crispEdges" );			
			svgTextWriter.WriteEndElement( );
			svgTextWriter.WriteStartElement( "text" );
			svgTextWriter.WriteAttributeString( "id", "tooltipsText" );
			GraphicsSvg.SetAttribute( "fill", this.chartControl.Tooltips.FontColor, svgTextWriter );
			svgTextWriter.WriteAttributeString( "y", "-4" );
			svgTextWriter.WriteAttributeString( "x", "4" );
			svgTextWriter.WriteAttributeString( "font-size", "12" );
			svgTextWriter.WriteAttributeString( "text-rendering", "optimizeLegibility" );
			svgTextWriter.WriteStartElement( "tref" );
			svgTextWriter.WriteAttributeString( "id", "tooltipsHref" );
			svgTextWriter.WriteAttributeString( "xlink:href", "#active" );
			svgTextWriter.WriteEndElement( );
			svgTextWriter.WriteEndElement( );
			svgTextWriter.WriteEndElement(  );

			// Both switches use the same Display value, so the handler function that is declared
			// is the one registered as a listener.
			if( this.chartControl.Tooltips.Display != TooltipDisplay.Never )
			{
				string script =
					"				if( document.rootElement != null )\r\n" +
					"				{\r\n";
				switch( this.chartControl.Tooltips.Display )
				{
					case TooltipDisplay.MouseMove:
						script +=
							"					function MouseMove(event)\r\n";
						break;
					case TooltipDisplay.MouseClick:
						script +=
							"					function MouseClick(event)\r\n";
						break;
				}

				// The tooltip is offset 4 units right of and 1 unit above the pointer. Repeated
				// events with the same target and position return early; otherwise the current
				// tooltip is hidden and, if the target has an id, ShowTooltips is scheduled after
				// 500 ms.
				script +=
					"					{\r\n" +
					"						var xPosition = event.clientX + 4;\r\n" +
					"						var yPosition = event.clientY - 1;\r\n" +
					"\r\n" +
					"						if( target == event.target && xCoordinate == xPosition && yCoordinate == yPosition )\r\n" +
					"						{\r\n" +
					"							return;\r\n" +
					"						}\r\n" +
					"\r\n" +
					"						MouseOut();\r\n" +
					"						target = event.target;\r\n" +
					"						if( target.id )\r\n" +
					"						{\r\n" +
					"							xCoordinate = xPosition;\r\n" +
					"							yCoordinate = yPosition;\r\n" +
					"							timeout = setTimeout( 'ShowTooltips()', 500 );\r\n" +
					"						}\r\n" +
					"					}\r\n" +
					"\r\n" +
					"					function MouseOut()\r\n" +
					"					{\r\n" +
					"						if( timeout )\r\n" +
					"						{\r\n" +
					"							clearTimeout( timeout );\r\n" +
					"							timeout = null;\r\n" +
					"						}\r\n" +
					"						tooltips.setAttribute( 'display', 'none' );\r\n" +
					"					}\r\n";

				switch( this.chartControl.Tooltips.Display )
				{
					case TooltipDisplay.MouseMove:
						script +=
							"					document.rootElement.addEventListener( 'mousemove', MouseMove, false );\r\n";
						break;
					case TooltipDisplay.MouseClick:
						script +=
							"                  document.rootElement.addEventListener( 'click', MouseClick, false );\r\n";
						break;
				}

				// ShowTooltips converts pointer pixels to viewBox units when the SVG's host
				// element can be found in the parent document by the svg id. For example, a
				// viewBox 400 wide shown 800 pixels wide gives xScale 0.5, so a pointer x of 204
				// maps to 102. The background width is the text length plus 8; in Firefox the text
				// is copied directly and the measurement is delayed by 10 ms.
				script +=
					"					document.rootElement.addEventListener( 'mouseout', MouseOut, false );\r\n" +
					"					\r\n" +
					"\r\n" +
					"					var xCoordinate;\r\n" +
					"					var yCoordinate;\r\n" +
					"					var target;\r\n" +
					"					var tooltipsBackground = document.getElementById( 'tooltipsBackground' );\r\n" +
					"					var tooltips = document.getElementById( 'tooltips' );\r\n" +
					"					var tooltipsHref = document.getElementById( 'tooltipsHref' );\r\n" +
					"					var tooltipsText = document.getElementById( 'tooltipsText' );\r\n" +
					"					if (!tooltipsHref && tooltipsText.getElementsByTagName)\r\n" +
					"					{\r\n" +
					"						tooltipsHref = tooltipsText.getElementsByTagName('tref')[0]\r\n" +
					"					}\r\n" +
					"					var timeout;\r\n" +
					"\r\n" +
					"					function ShowTooltips()\r\n" +
					"					{\r\n" +
					"						timeout = null;\r\n" +
					"						tooltips.setAttribute( 'display', 'inline' );\r\n" +
					"						\r\n" +
					"						var xTranslate = xCoordinate;\r\n" +
					"						var yTranslate = yCoordinate;\n" +
					"						var xScale = 1;\r\n" +
					"						var yScale = 1;\r\n" +
					"						if (tooltips && tooltips.viewportElement)\r\n" +
					"						{\r\n" +
					"							var viewBox = tooltips.viewportElement.getAttribute('viewBox');\r\n" +
					"							var svgHtmlElement = this.parent && this.parent.document ? this.parent.document.getElementById(document.documentElement.id) : null;\r\n" +
					"\r\n" +
					"							if (viewBox && svgHtmlElement)\r\n" +
					"							{\r\n" +
					"								var viewBoxTokens = viewBox.split(' ');\r\n" +
					"								var viewBoxWidth  = viewBoxTokens[2];\r\n" +
					"								var viewBoxHeight = viewBoxTokens[3];\r\n" +
					"								var pixelWidth    = svgHtmlElement.clientWidth;\r\n" +
					"								var pixelHeight   = svgHtmlElement.clientHeight;\r\n" +
					"\r\n" +
					"								xScale = viewBoxWidth / pixelWidth;\r\n" +
					"								yScale = viewBoxHeight / pixelHeight;\r\n" +
					"								xTranslate *= xScale;\r\n" +
					"								yTranslate *= yScale;\r\n" +
					"							}\r\n" +
					"						}\r\n" +
					"						tooltips.setAttribute( 'transform', 'translate(' + xTranslate + ',' + yTranslate + ') scale(' + xScale + ',' + yScale + ')');\r\n" +
					"						tooltipsHref.setAttribute( 'xlink:href', '#' + target.id );\r\n" +
					"						if (navigator.userAgent && navigator.userAgent.toLowerCase().indexOf('firefox') != -1)\r\n" +
					"						{\r\n" +
					"							tooltipsText.textContent = target.textContent;\r\n" +
					"							setTimeout('tooltipsBackground.setAttribute(\"width\", tooltipsText.getComputedTextLength() + 8 );', 10);\n" +
					"						}\r\n" +
					"						else\r\n" +
					"						{\r\n" +
					"							tooltipsBackground.setAttribute( 'width', tooltipsText.getComputedTextLength() + 8 );\r\n" +
					"						}\r\n" +
					"						\r\n" +
					"					}\r\n" +
					"				}\r\n" +
					"			";

				// CDATA keeps the script's && operators from being escaped as XML entities.
				svgTextWriter.WriteStartElement( "script" );
				svgTextWriter.WriteCData( script );
				svgTextWriter.WriteEndElement( );
			}

		}		

		/// <summary>
		/// Nesting order is link, then transform group, then clip group; each one opened adds one
		/// to sectionLevel.
		/// </summary>
		internal void OpenSection(Graphics graphics)
		{
			if( urlString != "" )
			{
				svgTextWriter.WriteStartElement( "a" );			
				svgTextWriter.WriteAttributeString( "xlink:href", urlString );
				sectionLevel++;
			}	

			if( graphics.Transform.IsIdentity == false )
			{
				// The matrix elements come in the order m11, m12, m21, m22, dx, dy, which matches
				// SVG's matrix(a b c d e f). The invariant culture keeps decimal points as dots.
				float[] elements = graphics.Transform.Elements;

				string transform = string.Format( CultureInfo.InvariantCulture, "matrix({0} {1} {2} {3} {4} {5})", 
					elements[0], elements[1], elements[2], elements[3], elements[4], elements[5] );
				svgTextWriter.WriteStartElement( "g" );
				svgTextWriter.WriteAttributeString("transform", transform );
				sectionLevel++;
			}

			RectangleF clipBounds = graphics.ClipBounds;
			// When ClipBounds.X equals this exact value, no clip path or clip group is written.
			if( clipBounds.X != -4194304.0F )
			{				
				// The clipPath element is closed before the clip group opens, so it does not count
				// toward sectionLevel. userSpaceOnUse makes the rectangle use the current user
				// coordinates, including any transform group opened above.
				svgTextWriter.WriteStartElement( "clipPath" );
				regionID++;
				svgTextWriter.WriteAttributeString( "id", "ClipRegion" + regionID );
				svgTextWriter.WriteAttributeString( "clipPathUnits", "userSpaceOnUse" );
				svgTextWriter.WriteStartElement( "rect" );
				svgTextWriter.WriteAttributeString( "x", clipBounds.X.ToString( CultureInfo.InvariantCulture ) );
				svgTextWriter.WriteAttributeString( "y", clipBounds.Y.ToString( CultureInfo.InvariantCulture ) );
				svgTextWriter.WriteAttributeString( "width", clipBounds.Width.ToString( CultureInfo.InvariantCulture ) );
				svgTextWriter.WriteAttributeString( "height", clipBounds.Height.ToString( CultureInfo.InvariantCulture ) );
				svgTextWriter.WriteEndElement( );

				svgTextWriter.WriteEndElement( );

				svgTextWriter.WriteStartElement( "g" );
				svgTextWriter.WriteAttributeString( "clip-path",  "url(#ClipRegion" + regionID + ")" );
				sectionLevel++;
			}
		}

		/// <summary>
		/// Ends exactly sectionLevel elements, innermost first, then resets the count, so a second
		/// call writes nothing.
		/// </summary>
		internal void CloseSection()
		{			
			for( int i = sectionLevel; i > 0; i-- )
			{
				svgTextWriter.WriteEndElement( );
			}
			sectionLevel = 0;
		}
		private const string XMLNS_SVG="http://www.w3.org/2000/svg";
		private const string XMLNS_XLINK="http://www.w3.org/1999/xlink";
		/// <summary>
		/// Exposes the writer so other code can write elements into whatever section is currently
		/// open.
		/// </summary>
		internal XmlTextWriter TextWriter
		{
			get
			{
				return this.svgTextWriter;
			}
			set
			{
				this.svgTextWriter = value;
			}
		}

		/// <summary>
		/// Only stored and returned here.
		/// </summary>
		internal GradientStyle GradientStyle
		{
			set	{ gradientStyle = value; }
			get	{ return gradientStyle; }
		}
	}
}
