using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Design;
using System.Windows.Forms;
using System.Web;
using System.ComponentModel;
using System.Xml.Serialization;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// The appearance for the candle chart
	/// </summary>
	public partial class CandleChartAppearance : ChartTypeAppearance 
	{
		#region Member Variables
		/// <summary>
		/// Each field starts at the same value that its Reset method restores and its
		/// ShouldSerialize method compares against. Keep all three in step when changing a default.
		/// </summary>
		private Color positiverangecolor = DefaultConstants.D_CandlePositiveRangeColor;
		private Color negativerangecolor = DefaultConstants.D_CandleNegativeRangeColor;
		private Color candlelinecolor = DefaultConstants.D_CandleLineColor;
        private Color volumeBarColor = DefaultConstants.D_CandleVolumeBarColor;
		/// <summary>
		/// Int literal default; it is matched by the literal 1 in ShouldSerializeWickThickness and
		/// ResetWickThickness.
		/// </summary>
		private int candlelinethickness = 1;
		private bool showvolume = false;
		private bool showopenclose = true;
		private bool showhighlow = true;
        /// <summary>
        /// Default of 1 means no candles are skipped. This must match ShouldSerializeSkipN and
        /// ResetSkipN.
        /// </summary>
        private int skipn = 1;
		#endregion
		#region Constructor
		
		public CandleChartAppearance()
		{ }


        /// <summary>
        /// Attaches the appearance to its owning chart component through the base class.
        /// </summary>
        public CandleChartAppearance( Infragistics.UltraChart.Resources.IChartComponent component )
            : base( component )
        { }
		#endregion
		#region Public interface
		/// <summary>
		/// The fill color to use for the candle bodies when the stock advances 
		/// over the previous trading period. 
		/// </summary>
		/// <value>The specific fill color to use to represent the advancement of
		/// the stock value over the specified constraints.</value>
		/// <seealso cref="NegativeRangeColor"/>
		#region PositiveRangeColor
		[NotifyParentProperty(true)]
		[LocalizedDescription("SR_46")]
		public Color PositiveRangeColor
		{
			get
			{
				return this.positiverangecolor;
			}
			set
			{
				this.positiverangecolor = value;
				// UpdateAll is called on every assignment, including one that stores the same
				// colour, so any setter call asks the chart to refresh.
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Called by name through the designer serialization pattern together with
		/// ResetPositiveRangeColor. The method name must keep matching the property name.
		/// </summary>
		protected bool ShouldSerializePositiveRangeColor() 
		{ 
			return this.positiverangecolor != DefaultConstants.D_CandlePositiveRangeColor; 
		}

		/// <summary>
		/// resets color to default
		/// </summary>
		public void ResetPositiveRangeColor()
		{
			// Reset writes the field directly and does not call UpdateAll, unlike the setter, so
			// it triggers no redraw by itself.
			this.positiverangecolor = DefaultConstants.D_CandlePositiveRangeColor;
		}
		#endregion // PositiveRangeColor

		/// <summary>
		/// The fill color to use for the candle bodies when the stock declines
		/// below the previous trading period.
		/// </summary>
		/// <value>The specific fill color to use to represent a decline in the
		/// stock value over the specified constraints.</value>
		/// <seealso cref="PositiveRangeColor"/>
		#region NegativeRangeColor
		[NotifyParentProperty(true)]
		[LocalizedDescription("SR_47")]
		public Color NegativeRangeColor
		{
			get
			{
				return this.negativerangecolor;
			}
			set
			{
				this.negativerangecolor = value;
				UpdateAll(false, true);
			}
		}

		protected bool ShouldSerializeNegativeRangeColor() 
		{ 
			return this.negativerangecolor != DefaultConstants.D_CandleNegativeRangeColor; 
		}

		/// <summary>
		/// resets color to default
		/// </summary>
		public void ResetNegativeRangeColor()
		{
			this.negativerangecolor = DefaultConstants.D_CandleNegativeRangeColor;
		}
		#endregion // NegativeRangeColor

		/// <summary>
		/// The color to use to represent the wick of the candle.
		/// </summary>
		/// <value>The specific line color to use for the wick.</value>
		/// <seealso cref="WickThickness"/>
		#region WickColor
		[NotifyParentProperty(true)]
		[LocalizedDescription("SR_48")]
		public Color WickColor
		{
			get
			{
				return this.candlelinecolor;
			}
			set
			{
				this.candlelinecolor = value;
				UpdateAll(false, true);
			}
		}

		protected bool ShouldSerializeWickColor() 
		{ 
			return this.candlelinecolor != DefaultConstants.D_CandleLineColor; 
		}

		/// <summary>
		/// resets color to default
		/// </summary>
		public void ResetWickColor()
		{
			this.candlelinecolor = DefaultConstants.D_CandleLineColor;
		}
		#endregion // WickColor

        /// <summary>
        /// The color to use to represent the volume bars of the candle chart.
        /// </summary>
        /// <value>The specific color to use for the volume bars.</value>
        /// <seealso cref="VolumeVisible"/>
        #region VolumeColor
        [NotifyParentProperty(true)]
        [LocalizedDescription("SR_48")]
        public Color VolumeColor
        {
            get
            {
                return this.volumeBarColor;
            }
            set
            {
                // The volume colour is stored whether or not VolumeVisible is true, so it takes
                // effect once volume is shown.
                this.volumeBarColor = value;
                UpdateAll(false, true);
            }
        }

        protected bool ShouldSerializeVolumeColor()
        {
            return this.volumeBarColor != DefaultConstants.D_CandleVolumeBarColor;
        }

        /// <summary>
        /// resets color to default
        /// </summary>
        public void ResetVolumeColor()
        {
            this.volumeBarColor = DefaultConstants.D_CandleVolumeBarColor;
        }
        #endregion // VolumeColor

		/// <summary>
		/// The thickness of the line used to represent the wick of the candle.
		/// </summary>
		/// <value>The specific line thickness to use for the wick.</value>
		/// <seealso cref="WickThickness"/>
		#region WickThickness
		[Editor("Infragistics.UltraChart.Resources.Editor.LineThicknessEditor, Infragistics.Win.UltraChart.v6.2.Design, Version=6.2.20062.34, Culture=neutral, PublicKeyToken=7dd5c3163f2cd0cb", typeof(UITypeEditor))]
		[NotifyParentProperty(true)]
		[LocalizedDescription("SR_49")]
		public int WickThickness
		{
			get
			{
				return this.candlelinethickness;
			}
			set
			{
				// The thickness is stored without a range check, unlike SkipN.
				this.candlelinethickness = value;
				UpdateAll(false, true);
			}
		}
       
		protected bool ShouldSerializeWickThickness() 
		{ 
            // One is the wick thickness that Reset and the field initializer restore. This literal
            // must stay equal to both, or a reset value would still be seen as changed.
            return this.candlelinethickness != 1;
		}

		/// <summary>
		/// resets thickness to default
		/// </summary>
		public void ResetWickThickness()
		{
			this.candlelinethickness = 1;
		}
		#endregion // WickThickness

		/// <summary>
		/// Whether or not to show the volume representation associated with the 
		/// candle chart type.
		/// </summary>
		/// <value>True if you would like to show the volume area associated
		/// with the candle chart, false otherwise.</value>
		#region VolumeVisible
		[LocalizedDescription("SR_50")]
		[NotifyParentProperty(true)]
		public bool VolumeVisible
		{
			get
			{	return this.showvolume;	}
			set
			{
				this.showvolume = value;
				UpdateAll(false, true);
			}
		}
		
		/// <summary>
		/// resets visibility to default
		/// </summary>
		public void ResetVolumeVisible()
		{
			// Restores the hidden default without calling UpdateAll.
			this.showvolume = false;
		}
		#endregion // VolumeVisible

		/// <summary>
		/// Whether the High/Low indicator should be shown as part of the candle.
		/// </summary>
		/// <value>True if you would like the high/low data values shown as part of the
		/// candle, false otherwise.</value>
		#region HighLowVisible
		[NotifyParentProperty(true)]
		[LocalizedDescription("SR_51")]
		public bool HighLowVisible
		{
			get
			{return this.showhighlow;}
			set 
			{
				this.showhighlow = value;
				UpdateAll(false, true);
			}
		}

		protected bool ShouldSerializeHighLowVisible() 
		{ 
			// The default for the high/low indicator is shown. A hidden indicator is the only
			// state that needs saving.
			bool show = true;
			return this.showhighlow != show; 
		}

		/// <summary>
		/// resets visibility to default
		/// </summary>
		public void ResetHighLowVisible()
		{
			this.showhighlow = true;
		}
		#endregion // HighLowVisible

		/// <summary>
        /// Whether the Open/Close indicator should be shown as part of the candle.
		/// </summary>
		/// <value>True if you would like the open/close data values shown as part of the
		/// candle, false otherwise.</value>
		#region OpenCloseVisible

		[LocalizedDescription("SR_52")]
		[NotifyParentProperty(true)]
		public bool OpenCloseVisible
		{
			get
			{return this.showopenclose;}
			set
			{
				this.showopenclose= value;
				UpdateAll(false, true);
			}
		}

		protected bool ShouldSerializeOpenCloseVisible() 
		{ 
			// Same rule as high/low: only a hidden open/close indicator differs from the default
			// and gets saved.
			bool show = true;
			return this.showopenclose != show; 
		}

		/// <summary>
		/// resets visibility to default
		/// </summary>
		public void ResetOpenCloseVisible()
		{
			this.showopenclose = true;
		}
		#endregion // OpenCloseVisible

        #region SkipN
        /// <summary>
        /// Draw the Nth candle (close is higher or lower than previous close)
        /// For example: setting SkipN to 2 creates a CandleChart showing every
        /// second candle (default is to draw all candles).
        ///
        /// Original data are re-imported with every SkipN-th data point.
        /// including Label, Tooltips, Transitions
        /// </summary>
        /// <value>the value which has to be greater than or equal to 0</value>
        /// <exception cref="System.ArgumentOutOfRangeException"> Gets thrown when the value is lesser than 0</exception>
        [NotifyParentProperty( true )]
        [LocalizedDescription( "SR_53" )]
        public int SkipN
        {
            get
            {
                return this.skipn;
            }
            set
            {
                // Validation runs before the field is assigned, so an out-of-range value leaves
                // the previous SkipN in place and triggers no redraw. Zero passes this check;
                // negative values are rejected.
                this.ValidatePropertyInt( "SkipN", value, 0, int.MaxValue );
                this.skipn = value;
                // Redraw is requested only after the new value is stored, so the update reads the
                // new skip count. For example, setting 2 draws every second candle.
                UpdateAll( false, true );
            }
        }

        protected bool ShouldSerializeSkipN()
        {
            // One is the default and means every candle is drawn, so only other values are written
            // out.
            return this.skipn != 1;
        }

        /// <summary>
        /// resets the data skip count to default
        /// </summary>
        public void ResetSkipN()
        {
            this.skipn = 1;
        }
        #endregion // SkipN

        /// <summary>
        /// Returns whether one or more other properties on the object 
        /// needs to be serialized.
        /// </summary>
        /// <returns> True if one of the other properties has changed.</returns>
        [ EditorBrowsable( EditorBrowsableState.Never ) ]
        public override bool ShouldSerialize()
        {
			// Returns true as soon as any single setting differs from its default, so the whole
			// appearance is persisted when even one value has changed. Each property added to this
			// class needs its ShouldSerialize method included here, or a changed value can be
			// dropped when nothing else has changed.
			return 
				this.ShouldSerializeHighLowVisible( ) ||
				this.ShouldSerializeNegativeRangeColor( ) ||
				this.ShouldSerializeOpenCloseVisible( ) ||
				this.ShouldSerializePositiveRangeColor( ) ||
				this.ShouldSerializeSkipN( ) ||
				this.ShouldSerializeVolumeColor( ) ||
				this.ShouldSerializeVolumeVisible( ) ||
				this.ShouldSerializeWickColor( ) ||
				this.ShouldSerializeWickThickness( );
		}
		#endregion
	}
}
