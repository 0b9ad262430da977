using System.ComponentModel;
using System.Web.UI;

namespace Infragistics.UltraChart.Resources.Appearance
{
	#region LineChartAppearance
	/// <summary>
	/// Defines display properties of the Line chart type.
	/// </summary>
	public partial class LineChartAppearance : ChartTypeAppearance
	{
		#region Private Vars

		private int lineThickness = 3 ;
		private Infragistics.UltraChart.Shared.Styles.LineCapStyle startStyle = Infragistics.UltraChart.Shared.Styles.LineCapStyle.DiamondAnchor;
		private Infragistics.UltraChart.Shared.Styles.LineCapStyle endStyle = Infragistics.UltraChart.Shared.Styles.LineCapStyle.DiamondAnchor;
		private Infragistics.UltraChart.Shared.Styles.LineDrawStyle drawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Solid;
		private bool midPointAnchors = true;

		private Infragistics.UltraChart.Shared.Styles.NullHandling nullHandling = Infragistics.UltraChart.Shared.Styles.NullHandling.Zero;

		private bool highLightLines = false;

		private ChartTextCollection chartTextAppearance = new ChartTextCollection();

		private bool _TreatDateTimeAsString = true;

		#endregion Private Vars

		#region Constructor

		/// <summary>
		/// Initializes a new <see cref="LineChartAppearance"/>
		/// </summary>
		public LineChartAppearance() : base()
		{
			// set 'this' as the cApp pointer for the chart text appearmance
			chartTextAppearance.cApp = this;			
		}

		/// <summary>
		/// Initializes a new <see cref="LineChartAppearance"/>
		/// </summary>
		public LineChartAppearance( IChartComponent component ) : base( component ) 
		{
			//	set 'this' as the cApp pointer for the chart text appearmance
			chartTextAppearance.cApp = this;			


		}

		#endregion Constructor
		
		#region Public Properties

		/// <summary>
		/// Specifies the thickness of the line in a line chart.
		/// </summary>
		[
		LocalizedDescription("SR_0"),
		NotifyParentProperty(true)
		]
		public int Thickness
		{
			set 
			{
				// check if this input is valid or invalid
				this.ValidatePropertyInt("Thickness",value,0,100);
				lineThickness = value;
				UpdateAll(false,true);
			}
			get
			{
				return lineThickness;
			}
		
		}

		/// <summary>
		/// Returns whether the property should be serialized.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		protected bool ShouldSerializeThickness( )
		{
			// The default of 3 is repeated in the field initializer and ResetThickness. Both must
			// change with it.
			return ( lineThickness != 3 );
		}

		/// <summary>
		/// Resets the value of the Thickness property. Used by the property browser.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		public void ResetThickness( )
		{
			this.Thickness = 3;
		}
		
		/// <summary>
		/// Specifies the line cap style to be used for the starting point of a line chart.
		/// </summary>
		[
		LocalizedDescription("SR_1"),
		NotifyParentProperty(true)
		]
		public Infragistics.UltraChart.Shared.Styles.LineCapStyle StartStyle
		{
			set
			{
				startStyle = value;
				UpdateAll(false,true);
			}
			get
			{
				return startStyle;
			}
		}

		/// <summary>
		/// Returns whether the property should be serialized.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		protected bool ShouldSerializeStartStyle( )
		{
			return ( startStyle != Infragistics.UltraChart.Shared.Styles.LineCapStyle.DiamondAnchor );
		}

		/// <summary>
		/// Resets the value of the StartStyle property. Used by the property browser.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		public void ResetStartStyle( )
		{
			this.StartStyle = Infragistics.UltraChart.Shared.Styles.LineCapStyle.DiamondAnchor;
		}
		
		/// <summary>
		/// Specifies the cap style to be used for the end line of the line chart.
		/// </summary>
		[
		LocalizedDescription("SR_2"),
		NotifyParentProperty(true)
		]
		public Infragistics.UltraChart.Shared.Styles.LineCapStyle EndStyle
		{
			set
			{
				endStyle = value;
				UpdateAll(false,true);
			}
			get
			{
				return endStyle;
			}
		}

		/// <summary>
		/// Returns whether the property should be serialized.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		protected bool ShouldSerializeEndStyle( )
		{
			return ( endStyle != Infragistics.UltraChart.Shared.Styles.LineCapStyle.DiamondAnchor );
		}

		/// <summary>
		/// Resets the value of the EndStyle property. Used by the property browser.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		public void ResetEndStyle( )
		{
			this.EndStyle = Infragistics.UltraChart.Shared.Styles.LineCapStyle.DiamondAnchor;
		}
		
		/// <summary>
		/// Specifies how a two dimensional line is drawn for the LineChart.
		/// </summary>
		[
		LocalizedDescription("SR_3"),
		NotifyParentProperty(true)
		]
		public Infragistics.UltraChart.Shared.Styles.LineDrawStyle DrawStyle
		{
			set
			{
				drawStyle = value;
				UpdateAll(false,true);
			}
			get
			{
				return drawStyle;
			}
		}

		/// <summary>
		/// Returns whether the property should be serialized.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		protected bool ShouldSerializeDrawStyle( )
		{
			return ( drawStyle != Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Solid );
		}

		/// <summary>
		/// Resets the value of the DrawStyle property. Used by the property browser.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		public void ResetDrawStyle( )
		{
			this.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Solid;
		}
		
		/// <summary>
		/// Controls whether a shape anchor is drawn in the middle of each line segment.
		/// </summary>
		[
		LocalizedDescription("SR_4"),
		NotifyParentProperty(true)
		]
		public bool MidPointAnchors
		{
			set
			{
				midPointAnchors = value;
				UpdateAll(false,true);
			}
			get
			{
				return midPointAnchors;
			}
		}

		/// <summary>
		/// Returns whether the property should be serialized.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		protected bool ShouldSerializeMidPointAnchors( )
		{
			bool def = true;
			return ( midPointAnchors != def );
		}

		/// <summary>
		/// Resets the value of the MidPointAnchors property. Used by the property browser.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		public void ResetMidPointAnchors( )
		{
			this.MidPointAnchors = true;
		}

		/// <summary>
		/// Specifies whether to highlight the lines when the mouse hovers over them.
		/// </summary>
		[ LocalizedDescription("SR_4"), NotifyParentProperty(true) ]
		public bool HighLightLines
		{
			set
			{
				this.highLightLines = value;
				UpdateAll( false, true );
			}

			get
			{
				return this.highLightLines;
			}
		}

		/// <summary>
		/// Resets the value of the HighLightLines property. Used by the property browser.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		public void ResetHighLightLines()
		{
			this.HighLightLines = false;
		}
		
		/// <summary>
		/// Specifies how data values which are null are to be interpreted when drawing the Line or Area series.
		/// </summary>
		[ LocalizedDescription( "SR_212" ) , NotifyParentProperty(true) ]
		public Infragistics.UltraChart.Shared.Styles.NullHandling NullHandling 
		{
			set
			{
				nullHandling = value;
				UpdateAll( false, true );
			}
			get
			{
				return nullHandling;
			}

		}

		/// <summary>
		/// Returns whether the property should be serialized.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		protected bool ShouldSerializeNullHandling( )
		{
			return ( this.nullHandling != Infragistics.UltraChart.Shared.Styles.NullHandling.Zero );
		}

		/// <summary>
		/// Resets the value of the NullHandling property. Used by the property browser.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		public void ResetNullHandling( )
		{
			this.NullHandling = Infragistics.UltraChart.Shared.Styles.NullHandling.Zero;
		}

		/// <summary>
		/// Controls the color, font and format values of the text that is associated with each line.
		/// </summary>
		[ NotifyParentProperty(true)
		, LocalizedDescription("SR_283")
		, DesignerSerializationVisibility( DesignerSerializationVisibility.Content )
		, PersistenceMode(PersistenceMode.InnerProperty) ]
		public ChartTextCollection ChartText
		{
			get
			{
				return this.chartTextAppearance;
			}
		}

		/// <summary>
		/// Returns whether the property should be serialized.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		protected bool ShouldSerializeChartText( )
		{
			// always serialize if there are items in the collection
			if ( chartTextAppearance.Count > 0 )
				return true;

			return false;
		}

		/// <summary>
		/// Resets the value of the ChartText property. Used by the property browser.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		public void ResetChartText( )
		{
			// A fresh collection must get cApp set to this appearance, as the constructors do.
			// Without it the collection would have no owning appearance.
			this.chartTextAppearance = new ChartTextCollection();

			chartTextAppearance.cApp = this;

			UpdateAll( false, true );
		}

		/// <summary>
		/// Determines if the LineChartAppearance object should be serialized.
		/// </summary>
		/// <returns>True if the LineChartAppearance should be serialized, and False if not.</returns>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		public override bool ShouldSerialize()
		{
			// True when any line-chart setting differs from its default.
			return 
				this.ShouldSerializeTreatDateTimeAsString() || 
				this.ShouldSerializeDrawStyle()		||
				this.ShouldSerializeEndStyle() 		||
				this.ShouldSerializeMidPointAnchors() ||
				this.ShouldSerializeStartStyle()	||
				this.ShouldSerializeThickness()		||
				this.ShouldSerializeNullHandling() ||
				this.ShouldSerializeHighLightLines() ||
				this.ShouldSerializeChartText();
		}

		/// <summary>
		/// Sets whether DateTime type should be used in data values or if they should be cast to strings. This property is applicable only when ChartType is of either Line or AreaChart type. If ChartType isn't set or ChartType is Line or AreaChart, TreatDateTimeAsString property is always treated as true. See the remarks section below.
		/// </summary>
		/// <remarks>
		/// <p>This property isn't applicable in the Binning Mode (in binning mode all data is treated as numeric).</p>
		/// <p>It is recommended that the Axis.DataType property be set along with this property.</p>
		/// </remarks>
		[ PersistenceMode( PersistenceMode.Attribute )
		, DefaultValue(true)
		, Editor.CompositeChartBrowsable(false)
		, DesignerSerializationVisibilityAttribute( DesignerSerializationVisibility.Visible )
		, NotifyParentProperty(true) ]
		public virtual bool TreatDateTimeAsString 
		{
			set
			{
				_TreatDateTimeAsString = value;
				// In design mode the demo data is rebuilt before the redraw, so the preview
				// reflects the new date handling.
				if ( this.component != null && this.component.IsDesignMode( ) )
					this.component.ResetDemoData( );

				UpdateAll(false,true);
			}
			get
			{
				return _TreatDateTimeAsString;
			}
		}

		/// <summary>
		/// Resets the value of the TreatDateTimeAsString property. Used by the property browser.
		/// </summary>
		[ EditorBrowsableAttribute( EditorBrowsableState.Never ) ]
		public void ResetTreatDateTimeAsString( )
		{
			TreatDateTimeAsString = true;
		}

		/// <summary>
		/// Returns whether the property should be serialized.
		/// </summary>
		[ EditorBrowsableAttribute( EditorBrowsableState.Never ) ]
		protected bool ShouldSerializeTreatDateTimeAsString( )
		{
			// Only false is serialized, because true is the default.
			return !TreatDateTimeAsString;
		}

		/// <summary>
		/// Sets the component.
		/// </summary>
		/// <param name="component"></param>
		public override void SetComponent( IChartComponent component )
		{
			base.SetComponent( component );
			// Rebuilds the demo data once the component is attached in design mode. The base call
			// runs first so the component is in place.
			if ( component != null && component.IsDesignMode( ) )
				component.ResetDemoData( );
		}

		#endregion Public Properties
	}


	#endregion
}
