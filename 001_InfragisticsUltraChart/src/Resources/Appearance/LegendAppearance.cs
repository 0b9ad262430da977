using System.ComponentModel;
using System.Drawing;
using System.Web.UI;
using Infragistics.UltraChart.Core.Layers;

namespace Infragistics.UltraChart.Resources.Appearance
{
	#region LegendAppearance

	/// <summary>
	/// Defines display properties of the Legend element in an UltraChart element. Legends are used to display the names and colors of each data series that a chart contains. The Legend element includes properties that let you set its location, appearance, and visibility.
	/// </summary>
	public partial class LegendAppearance : ChartAppearance
	{
		#region Appearance Sub-Object

		// This appearance object is a sub object of LegendAppearance.
		//
		private MarginsAppearance marginsAppearance;

		#endregion Appearance Sub-Object

		#region Private Consts/Vars

		private Infragistics.UltraChart.Shared.Styles.LegendLocation location = Infragistics.UltraChart.Shared.Styles.LegendLocation.Right;
		private System.Drawing.Font fontStyle = DefaultConstants.D_LegendTextFont;
		private System.Drawing.Color fontColor = DefaultConstants.D_LegendTextColor;

		private Infragistics.UltraChart.Shared.Styles.ChartTypeData chartTypeData = Infragistics.UltraChart.Shared.Styles.ChartTypeData.DefaultData;

		private int widthOrHeightPercentage = 25;

		private System.Drawing.Color backgroundColor = DefaultConstants.D_LegendBackgroundColor;
		private System.Drawing.Color borderColor = DefaultConstants.D_LegendBorderColor;
		private int borderThickness = 1;
		private Infragistics.UltraChart.Shared.Styles.LineDrawStyle drawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Solid;
		private bool visible = false;
		private byte alpha = 150;

		private string formatString = "<ITEM_LABEL>";

		private string _MoreIndicatorText = "";
		#endregion Private Consts/Vars

		#region Constructor

		/// <summary>
		/// Constructor.
		/// </summary>
		public LegendAppearance()
		{
			// Initialize appearance sub objects.
			//
			marginsAppearance = new MarginsAppearance(this, "Margins", DefaultConstants.D_LegendMargins);
		}

		/// <summary>
		/// Constructor.
		/// </summary>
		public LegendAppearance( IChartComponent component ) : base( component ) 
		{ 
			// Initialize appearance sub objects.
			//
			marginsAppearance = new MarginsAppearance(this, "Margins", DefaultConstants.D_LegendMargins);
		}

		#endregion Constructor

		#region Public Properties

		/// <summary>
		/// Specifies whether the legend will be displayed in the chart.
		/// </summary>
		[
		LocalizedDescription("SR_84"),
		DefaultValue(false),
		NotifyParentProperty(true)
		]
		public bool Visible
		{
			set
			{
				visible = value;
				UpdateAll(true,true);
			}
			get
			{
				return visible;
			}
		}

		/// <summary>
		/// Resets the visible to default value. Used by the property browser.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		public void ResetVisible( )
		{
			this.Visible = false;
		}

		/// <summary>
		/// Specifies the position of the legend. In the 2D and Chart Borders mode, the legend may be placed on any of the four sides of the chart; in 3D and Plot Borders mode, the Left and Right settings are changed to Footnote and Headnote, respectively.
		/// </summary>
		[
		LocalizedDescription("SR_85"),
		DefaultValue(Infragistics.UltraChart.Shared.Styles.LegendLocation.Right),
		NotifyParentProperty(true)
		]
		public Infragistics.UltraChart.Shared.Styles.LegendLocation Location
		{
			set
			{
				location = value;
				UpdateAll(true,true);
			}
			get
			{
				return location;
			}
		}

		/// <summary>
		/// Returns whether the property should be serialized.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		protected bool ShouldSerializeLocation( )
		{
			return ( Location != Infragistics.UltraChart.Shared.Styles.LegendLocation.Right );
		}

		/// <summary>
		/// Resets the value of the location property. Used by the property browser.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		public void ResetLocation( )
		{
			this.Location = Infragistics.UltraChart.Shared.Styles.LegendLocation.Right;
		}

		/// <summary>
		/// Specifies the percentage of the chart window reserved for legend.
		/// </summary>
		/// <remarks>
		/// <p class="body">If the Location property of the Legend appearance object is <b>Top</b> or <b>Bottom</b>, then legend appears above or below the chart. The SpanPercentage property indicates the height that the legend takes up and is reserved. Alternatively if the Location is <b>Left</b> or <b>Right</b> then the SpanPercentage indicated the width of the legend.</p>
		/// </remarks>
		/// <value>
		/// <para class="body">This property uses following values:</para>
		/// 
		/// <dl>
		/// <p class="code"><b><dt>0</dt></b></p>
		///		<dd>no space is reserved for legend although it is still displayed in the control. This means that the legend will be drawn on top of the chart area.</dd></dl>
		/// <dl>
		/// <p class="code"><b><dt>1 - 100</dt></b></p>
		/// <dd>Percentage of window width or height that is reserved to display the legend.</dd>
		///
		/// 
		/// </dl>
		/// </value>
		[
		LocalizedDescription("SR_86"),
		DefaultValue(25),
		NotifyParentProperty(true)
		]
		public int SpanPercentage
		{
			set 
			{
				// check if this input is valid or invalid
				this.ValidatePropertyInt("SpanPercentage",value,0,100);
				// The value is stored only after the 0 to 100 range check. A value of 0 reserves
				// no space, so the legend overlaps the chart area.
				widthOrHeightPercentage = value;
				// Location, Visible, SpanPercentage and DataAssociation pass true as the first
				// UpdateAll argument. The purely visual settings pass false.
				UpdateAll(true,true);
			}
			get
			{
				return widthOrHeightPercentage;
			}
		}

		/// <summary>
		/// Returns whether the property should be serialized.
		/// </summary>
		[ EditorBrowsableAttribute( EditorBrowsableState.Never ) ]
		protected bool ShouldSerializeSpanPercentage( )
		{
			// The default of 25 also appears in the field initializer, the DefaultValue attribute
			// and ResetSpanPercentage. All four must change together.
			return (this.SpanPercentage != 25);
		}

		/// <summary>
		/// Resets the value of the SpanPercentage property. Used by the property browser.
		/// </summary>
		[ EditorBrowsableAttribute( EditorBrowsableState.Never ) ]
		public void ResetSpanPercentage( )
		{
			this.SpanPercentage = 25;
		}

		/// <summary>
		/// Specifies the font used to display the text in the legend.
		/// </summary>
		[
		LocalizedDescription("SR_87"),
		DefaultValue(typeof(System.Drawing.Font),"Microsoft Sans Serif, 7.8pt"),
		NotifyParentProperty(true)
		]
		public Font Font
		{
			set
			{
				fontStyle = value;
				UpdateAll(false,true);
			}
			get
			{
				return fontStyle;
			}
		}

		/// <summary>
		/// Returns whether the property should be serialized.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		protected bool ShouldSerializeFont( )
		{
			// Compares by value against the shared default font, so an equal font built separately
			// still counts as the default.
			return !this.Font.Equals( Infragistics.UltraChart.Resources.Appearance.DefaultConstants.D_LegendTextFont );
		}

		/// <summary>
		/// Resets the value of the Font property. Used by the property browser.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		public void ResetFont( )
		{
			this.Font = Infragistics.UltraChart.Resources.Appearance.DefaultConstants.D_LegendTextFont;
		}
		
		/// <summary>
		/// Specifies the color of all text in the legend.
		/// </summary>
		[
		LocalizedDescription("SR_88"),
		DefaultValue(typeof(System.Drawing.Color),"Black"),
		NotifyParentProperty(true)
		]
		public System.Drawing.Color FontColor
		{
			set
			{
				fontColor = value;
				UpdateAll(false,true);
			}
			get
			{
				return fontColor;
			}
		}

		/// <summary>
		/// Returns whether the property should be serialized.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		protected bool ShouldSerializeFontColor( )
		{
			return this.FontColor != Infragistics.UltraChart.Resources.Appearance.DefaultConstants.D_LegendTextColor;
		}

		/// <summary>
		/// Resets the value of the FontColor property. Used by the property browser.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		public void ResetFontColor( )
		{
			this.FontColor = Infragistics.UltraChart.Resources.Appearance.DefaultConstants.D_LegendTextColor;
		}
		
		/// <summary>
		/// Specifies the color of the background for the legend.
		/// </summary>
		[
		LocalizedDescription("SR_89"),
		DefaultValue(typeof(System.Drawing.Color),"FloralWhite"),
		NotifyParentProperty(true)
		]
		public System.Drawing.Color BackgroundColor
		{
			set
			{
				backgroundColor = value;
				UpdateAll(false,true);
			}
			get
			{
				return backgroundColor;
			}
		}

		/// <summary>
		/// Returns whether the property should be serialized.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		protected bool ShouldSerializeBackgroundColor( )
		{
			return this.BackgroundColor != Infragistics.UltraChart.Resources.Appearance.DefaultConstants.D_LegendBackgroundColor;
		}

		/// <summary>
		/// Resets the value of the BackgroundColor property. Used by the property browser.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		public void ResetBackgroundColor( )
		{
			this.BackgroundColor = Infragistics.UltraChart.Resources.Appearance.DefaultConstants.D_LegendBackgroundColor;
		}
		
		/// <summary>
		/// Specifies the thickness of the legend's borders.
		/// </summary>
		[
		LocalizedDescription("SR_90"),
		DefaultValue(1),
		NotifyParentProperty(true)
		,Editor("Infragistics.UltraChart.Resources.Editor.LineThicknessEditor, Infragistics.Win.UltraChart.v6.2.Design, Version=6.2.20062.34, Culture=neutral, PublicKeyToken=7dd5c3163f2cd0cb",typeof(System.Drawing.Design.UITypeEditor))
		]
		public int BorderThickness
		{
			set
			{
				// check if this input is valid or invalid
				this.ValidatePropertyInt("BorderThickness",value,0,100);
				borderThickness = value;
				UpdateAll(false,true);
			}
			get
			{
				return borderThickness;
			}
		}

		/// <summary>
		/// Returns whether the property should be serialized.
		/// </summary>
		[ EditorBrowsableAttribute( EditorBrowsableState.Never ) ]
		protected bool ShouldSerializeBorderThickness( )
		{
			return (this.BorderThickness != 1);
		}

		/// <summary>
		/// Resets the value of the BorderThickness property. Used by the property browser.
		/// </summary>
		[ EditorBrowsableAttribute( EditorBrowsableState.Never ) ]
		public void ResetBorderThickness( )
		{
			this.BorderThickness = 1;
		}
		
		/// <summary>
		/// Specifies the color for the borders of the legends.
		/// </summary>
		[
		LocalizedDescription("SR_91"),
		DefaultValue(typeof(System.Drawing.Color),"Navy"),
		NotifyParentProperty(true)
		]
		public System.Drawing.Color BorderColor
		{
			set
			{
				borderColor = value;
				UpdateAll(false,true);
			}
			get
			{
				return borderColor;
			}
		}

		/// <summary>
		/// Returns whether the property should be serialized.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		protected bool ShouldSerializeBorderColor( )
		{
			return this.BorderColor != Infragistics.UltraChart.Resources.Appearance.DefaultConstants.D_LegendBorderColor;
		}

		/// <summary>
		/// Resets the value of the BorderColor property. Used by the property browser.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		public void ResetBorderColor( )
		{
			this.BorderColor = Infragistics.UltraChart.Resources.Appearance.DefaultConstants.D_LegendBorderColor;
		}
		
		/// <summary>
		/// Controls the margins of the bounding rectangle of the legend.
		/// </summary>
		/// <remarks>
		/// <p class="body">This object contains the Right and Left properties that set the margin sizes on the left and right sides, ranging from 0 through 1.</p>
		/// </remarks>
		[ NotifyParentProperty		( true ) ]
		[ TypeConverter				( typeof ( ExpandableObjectConverter ) ) ]
		[ DesignerSerializationVisibility( DesignerSerializationVisibility.Content ) ]
		[ PersistenceMode( PersistenceMode.InnerProperty ) ]
		[ LocalizedDescription("SR_92") ]
		public MarginsAppearance Margins 
		{
			set
			{
				marginsAppearance = value;

				// Set any parent appearances as appropriate.
				//
				if ( value != null )
				{
					marginsAppearance.SetParentAppearance( this );
					marginsAppearance.SetParentProperty( "Margins" );
				}

				UpdateAll( false, true );
			}
			get
			{
				return this.marginsAppearance;
			}
		}

		/// <summary>
		/// Returns whether the property should be serialized.
		/// </summary>
		[ EditorBrowsableAttribute( EditorBrowsableState.Never ) ]
		protected bool ShouldSerializeMargins( )
		{
			// Margins count as changed when any one of the four sides differs from the legend
			// default.
			return (	this.marginsAppearance.Top != DefaultConstants.D_LegendMargins.Top ||
						this.marginsAppearance.Left != DefaultConstants.D_LegendMargins.Left ||
						this.marginsAppearance.Right != DefaultConstants.D_LegendMargins.Right ||
						this.marginsAppearance.Bottom != DefaultConstants.D_LegendMargins.Bottom );
		}
		
		/// <summary>
		/// Specifies the line style to be used in drawing the borders of this legend.
		/// </summary>
		[
		LocalizedDescription("SR_93"),
		DefaultValue(Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Solid),
		Editor("Infragistics.UltraChart.Resources.Editor.LineStyleEditor, Infragistics.Win.UltraChart.v6.2.Design, Version=6.2.20062.34, Culture=neutral, PublicKeyToken=7dd5c3163f2cd0cb",typeof(System.Drawing.Design.UITypeEditor)),
		NotifyParentProperty(true)
		]
		public Infragistics.UltraChart.Shared.Styles.LineDrawStyle BorderStyle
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
		protected bool ShouldSerializeBorderStyle( )
		{
			return (this.BorderStyle != Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Solid);
		}

		/// <summary>
		/// Resets the value of the BorderStyle property. Used by the property browser.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		public void ResetBorderStyle( )
		{
			this.BorderStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Solid;
		}
		
		/// <summary>
		/// Specifies the alpha level on the specific color.
		/// 0 = invisibly transparent
		/// 255 = visibly transparent
		/// </summary>
		[
		LocalizedDescription("SR_67"),
		DefaultValue((byte)150),
		NotifyParentProperty(true),
		Editor("Infragistics.UltraChart.Resources.Editor.OpacityEditor, Infragistics.Win.UltraChart.v6.2.Design, Version=6.2.20062.34, Culture=neutral, PublicKeyToken=7dd5c3163f2cd0cb",typeof(System.Drawing.Design.UITypeEditor))
		]
		public byte AlphaLevel
		{
			set
			{
				alpha = value;
				UpdateAll(false,true);
			}
			get
			{
				return alpha;
			}
		}

		/// <summary>
		/// Returns whether the property should be serialized.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		protected bool ShouldSerializeAlphaLevel( )
		{
			// The default of 150 must stay in step with the field initializer, the DefaultValue
			// attribute and ResetAlphaLevel.
			return (alpha != 150);
		}

		/// <summary>
		/// Resets the value of the AlphaLevel property. Used by the property browser.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		public void ResetAlphaLevel( )
		{
			this.AlphaLevel = 150;
		}
		
		/// <summary>
		/// Mentioned for serialization purposes
		/// </summary>
		/// <returns>Returns overriden ToString method</returns>
		public override string ToString()
		{
			string val = "";

			// Shows the location when the legend is visible, and otherwise the localized text from
			// SR_18.
			if (visible)
			{
				val += location.ToString();
			}
			else
			{
				val += Infragistics.UltraChart.Resources.SR.GetString("SR_18");
			}

			return val;
		}

		/// <summary>
		/// Specifies the format for the labels of a LegendAppearance object.
		/// </summary>
		[ NotifyParentProperty(true) 
		, LocalizedDescription("SR_94") ]
		public string FormatString
		{
			set
			{
				formatString = value;
				UpdateAll(false,true);
			}
			get
			{
				return formatString;
			}
		}

		/// <summary>
		/// Returns whether the property should be serialized.
		/// </summary>
		[ EditorBrowsableAttribute( EditorBrowsableState.Never ) ]
		protected bool ShouldSerializeFormatString( )
		{
			// The "<ITEM_LABEL>" default is repeated in the field initializer and
			// ResetFormatString.
			return ( this.formatString != "<ITEM_LABEL>" );
		}

		/// <summary>
		/// Resets the value of the FormatString property. Used by the property browser.
		/// </summary>
		[ EditorBrowsableAttribute( EditorBrowsableState.Never ) ]
		public void ResetFormatString( )
		{
			this.FormatString = "<ITEM_LABEL>";
		}

		/// <summary>
		/// Reports whether any legend setting differs from its default. Each default here must
		/// match the value used in the matching Reset method and DefaultValue attribute.
		/// </summary>
		[ EditorBrowsableAttribute( EditorBrowsableState.Never ) ]
		public
			bool ShouldSerialize()
		{
			
			// this method determines if anything is not default
			return 	this.ShouldSerializeAlphaLevel()						||
				this.ShouldSerializeBackgroundColor()					||
				this.ShouldSerializeBorderColor()						||
				this.ShouldSerializeBorderStyle()						||
				this.ShouldSerializeBorderThickness()					||
				this.ShouldSerializeDataAssociation()					||
				this.ShouldSerializeFont()								||
				this.ShouldSerializeFontColor()							||
				this.ShouldSerializeFormatString()						||
				this.ShouldSerializeLocation()							||
				this.ShouldSerializeMargins()							||
				this.ShouldSerializeSpanPercentage()					||
				this.ShouldSerializeVisible()							||
				this.ShouldSerializeMoreIndicatorText();
		}

		/// <summary>
		/// Specifies the chart type elements with which the legend is associated.
		/// </summary>
		[
		LocalizedDescription("SR_277"),
		DefaultValue(Infragistics.UltraChart.Shared.Styles.ChartTypeData.DefaultData),
		NotifyParentProperty(true)
		]
		public Infragistics.UltraChart.Shared.Styles.ChartTypeData DataAssociation
		{
			set
			{
				chartTypeData = value;
				UpdateAll(true,true);
			}
			get
			{
				return chartTypeData;
			}
		}

		/// <summary>
		/// Returns whether the property should be serialized.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		protected bool ShouldSerializeDataAssociation( )
		{
			return ( this.chartTypeData != Infragistics.UltraChart.Shared.Styles.ChartTypeData.DefaultData );
		}

		/// <summary>
		/// Resets the value of the DataAssociation property. Used by the property browser.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		public void ResetDataAssociation( )
		{
			this.DataAssociation = Infragistics.UltraChart.Shared.Styles.ChartTypeData.DefaultData;
		}

		/// <summary>
		/// Indicates the text to display when the control is not able to display all series in the legend.
		/// </summary>
		[ LocalizedDescription( "SR_20061_6" ), DefaultValue( "" ), PersistenceMode( PersistenceMode.Attribute ) ]
		public string MoreIndicatorText
		{
			set
			{
				_MoreIndicatorText = value;
				UpdateAll( false, true );
			}
			get
			{
				return _MoreIndicatorText;
			}
		}

		/// <summary>
		/// Returns whether the property should be serialized.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		protected bool ShouldSerializeMoreIndicatorText( )
		{
			// Null and the empty string are both treated as the default, so neither is serialized.
			return _MoreIndicatorText != null && _MoreIndicatorText.Length > 0;
		}

		/// <summary>
		/// Resets the value of the MoreIndicatorText property. Used by the property browser.
		/// </summary>
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		public void ResetMoreIndicatorText( )
		{
			_MoreIndicatorText = "";
		}
		#endregion Public Properties

		#region Internal Members

		/// <summary>
		/// Shrinks the chart rectangle by the legend's outer size on the side named by Location, so
		/// the plot does not draw under the legend. For example, a 400x300 rectangle at (0,0) with
		/// a 100-pixel-wide legend on the Left becomes (100,0) 300x300. On the Right it becomes
		/// (0,0) 300x300.
		/// </summary>
		internal Rectangle BoundsReduction(LegendLayer legendLayer, Rectangle sourceRect)
		{
			Rectangle	returnSourceRect = sourceRect;

			// When the legend layer is not visible, the source rectangle is returned unchanged.
			// Any other location value also falls through the switch untouched.
			if (legendLayer.IsVisible())
			{
				
				switch (this.Location)
				{
					case Infragistics.UltraChart.Shared.Styles.LegendLocation.Bottom:
						// For Bottom the origin stays put, and the height reduction alone frees
						// the strip at the bottom.
						returnSourceRect.Height = returnSourceRect.Height - legendLayer.OuterBound.Height;
						break;
					case Infragistics.UltraChart.Shared.Styles.LegendLocation.Top:
						// Top and Left must both move the origin and reduce the size. Reducing the
						// size alone would leave the freed space on the wrong side.
						returnSourceRect.Offset(0, legendLayer.OuterBound.Height);
						returnSourceRect.Height = returnSourceRect.Height - legendLayer.OuterBound.Height;
						break;
					case Infragistics.UltraChart.Shared.Styles.LegendLocation.Right:
						// For Right the origin stays put, and the width reduction alone frees the
						// strip on the right.
						returnSourceRect.Width = returnSourceRect.Width - legendLayer.OuterBound.Width;
						break;
					case Infragistics.UltraChart.Shared.Styles.LegendLocation.Left:
						returnSourceRect.Offset(legendLayer.OuterBound.Width, 0);
						returnSourceRect.Width = returnSourceRect.Width - legendLayer.OuterBound.Width;
						break;
				}
			}

			return returnSourceRect;
		}

		#endregion Internal Members
	}

	#endregion LegendAppearance
}
