using System;
using System.Drawing;
using System.Drawing.Design;

using Infragistics.UltraChart.Core.Primitives;
using Infragistics.UltraChart.Shared.Styles;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Core.Util;


namespace Infragistics.UltraChart.Resources.Appearance
{
    /// <summary>
    /// Ordered collection of <see cref="AxisLabelInfo"/> objects.
    /// </summary>     
    /// <remarks>
    /// <para><see cref="AxisItem"/> class has <see cref="AxisItem.LabelsCollection"/> property which is a collection of the <see cref="AxisLabelInfo"/> elements.
    /// </para>
    /// <para><see cref="AxisLabelInfoCollection"/> also provides additional methods to calculate the labels size and check if labels have colisions.
    /// </para>
    /// </remarks>
    /// <seealso cref="AxisLabelInfo"/>
    public class AxisLabelInfoCollection : ChartCollectionBase
    {    
        #region Private members

        private bool        _ForSeries = false;

        #endregion //Private members

		#region Constructors

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="chartComponent">chartComponent is required for default values</param>
        public AxisLabelInfoCollection(IChartComponent chartComponent)
            : base( chartComponent )
        {
            
        }

        /// <summary>
        /// Constructor
        /// </summary>
        public AxisLabelInfoCollection()
            : this( null )
        {   
        }
        /// <summary>
        /// Returns true if the <see cref="AxisItem"/> with which the collection is associated acts as a color coordinate
        /// for series data.
        /// </summary>
        public virtual bool ForSeries
        {
            get
            {
                return _ForSeries;
            }
        }

        /// <summary>
        /// The setter is internal, so outside code can only read ForSeries.
        /// </summary>
        internal void	SetForSeries( bool value )
        {
            _ForSeries = value;
        }

        #endregion //Constructors


        #region Methods


        /// <summary>
		/// Adds a given <see cref="AxisLabelInfo"/> item to the collection.
		/// </summary>
		/// <param name="item">The <b>AxisLabelInfo</b> to add to the collection.</param>
		/// <returns></returns>
		public int Add( AxisLabelInfo item )
		{
			return this.AddItem( item );
		}
        /// <summary>
		/// Typed <see cref="AxisLabelInfoCollection"/> indexer.
		/// </summary>
		/// <remarks>
		/// <para class="body">
		/// Retrieves the <see cref="AxisLabelInfo"/> contained int the collection at the given index location.
		/// </para>
		/// </remarks>
		public AxisLabelInfo this[ int index ]
		{
			get
			{
				return this.GetItem( index ) as AxisLabelInfo;
			}
			set
			{
				this.SetItem( index, value );
			}
        }

        #region FindTextOverflow
        /// <summary>
        /// Checks if at least one of the text primitives in the collection has its <see cref="Text.bounds"/> smaller than the <see cref="Text.measuredBounds"/>.
        /// </summary>
        /// <returns></returns>
        public virtual bool FindTextOverflow()
        {
            for( int i = 0; i < this.Count; i++)
            {
                // Null entries and entries without a text primitive count as fitting.
                if ( null != this[i] && null != this[i].TextPrimitive && false == this[i].TextPrimitive.TextFitsInsideBounds() )
                    return true;
            }

            return false;
        }
        #endregion //FindTextOverflow	
        #region FindCollisions
        /// <summary>
        /// Checks if any two text primitives in the collection interleave.
        /// </summary>
        /// <returns></returns>
        public virtual bool FindCollisions()
        {
            for( int i = 0; i < this.Count; i++)
            {
                if ( null != this[i] && null != this[i].TextPrimitive )
                {
                    for( int j = i+1; j < this.Count; j++)
                    {
	                    if ( null != this[j] && null != this[j].TextPrimitive )
	                    {
		                    Rectangle actualI = this[i].TextPrimitive.GetActualBounds(); 
		                    Rectangle actualJ = this[j].TextPrimitive.GetActualBounds(); 
                        
		                    if ( actualI.IntersectsWith( actualJ ) )
			                    return true;
	                    }
                    }
                }
            }

            return false;
        }
        #endregion //FindCollisions	
        #region GetMaxLabelSize
        /// <summary>
        /// Returns the size which is maximum required for text size of associated <see cref="AxisItem"/>.
        /// </summary>
        /// <returns>Returns the largest label width and height. If no label has a text primitive, float.MinValue is returned for both.</returns>
        public virtual SizeF GetMaxLabelSize()
        {
            float fltMaxWidth = float.MinValue;
            float fltMaxHeight = float.MinValue;

            foreach( AxisLabelInfo item in this )
            {
                if ( null != item.TextPrimitive )
                {
                    SizeF size = Platform.GetLabelSizePixels( item.TextPrimitive.GetTextString(), item.TextPrimitive.labelStyle );

                    fltMaxWidth = Math.Max( fltMaxWidth, size.Width );
                    fltMaxHeight = Math.Max( fltMaxHeight, size.Height );
                }
            }

            return new SizeF( fltMaxWidth, fltMaxHeight );
        }

        #endregion //GetMaxLabelSize	
    
        #region Offset
        /// <summary>
        /// Offsets the position of <see cref="Text.bounds"/> rectangle of each primitive in the collection.
        /// </summary>
        /// <param name="x">specifies the horizontal offset.</param>
        /// <param name="y">specifies the vertical offset.</param>
        public virtual void Offset( int x, int y )
        {
            foreach( AxisLabelInfo item in this )
            {
                if ( null != item.TextPrimitive )
                {
                    // The offset is applied to bounds in place on each primitive. Measured bounds
                    // are not moved.
                    item.TextPrimitive.bounds.Offset( x, y );
                }
            }
        }
        #endregion //Offset	
    
        #region RollbackTo
        /// <summary>
        /// This method rollback to the specified old version i.e.
        /// copies the bounds and the font setings from the oldVersion
        /// to this instance. It is used when the layout needs to be modified
        /// for the labels to fit the primitive.
        /// </summary>		
        /// <param name="oldVersion"></param>
        internal void RollbackTo( AxisLabelInfoCollection oldVersion )
        {
            for ( int i = 0; i < this.Count; i++ )
            {
                if ( null != oldVersion[i].TextPrimitive )
                    oldVersion[i].TextPrimitive.CopyStyleAndBoundsTo( this[i].TextPrimitive );
            }
        }
        #endregion //RollbackTo
    
        #endregion // Methods
    }
}
