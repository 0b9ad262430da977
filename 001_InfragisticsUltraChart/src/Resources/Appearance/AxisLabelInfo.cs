#region Using directives
using System;

using Infragistics.UltraChart.Shared.Styles;
using Infragistics.UltraChart.Core.Primitives;


#endregion // Using directives

namespace Infragistics.UltraChart.Resources.Appearance
{
    /// <summary>
    /// Element of the <see cref="AxisLabelInfoCollection"/>
    /// </summary>
    /// <remarks>
    /// <para class="body">
    /// Instances of this class are maintained by the <see cref="AxisLabelInfoCollection"/> that is contained by the <see cref="AxisItem.LabelsCollection"/> containers.
    /// </para>
    /// <para class="body">
    /// This is supposed to be a generic element for use in labels collection that might contain elements of different types. The type of the element denotes also how the element is treated.
    /// On default the collection contains <see cref="Text"/> primitives only. In this case the primitives of the collection are the same primitives which are also the children in the parent 
    /// <see cref="Infragistics.UltraChart.Core.Primitives.Label"/> container.
    /// </para>
    /// </remarks>
    /// <seealso cref="AxisLabelInfoCollection"/>
    public class AxisLabelInfo : ICloneable
    {      
        #region Private Variables

		private Text _TextPrimitive = null;
		private object _ValueToMap = null;

		#endregion //Private Variables

		#region Constructor

		/// <summary>
		/// Default constructor.
		/// </summary>
		public AxisLabelInfo()
		{
		}

		#endregion //Constructor

		#region Properties

		#region Public Properties

		#region TextPrimitive

		/// <summary>
        /// Returned the object of type <see cref="Text"/>.
		/// </summary>        
        public virtual Text TextPrimitive
		{
			get
			{
				return this._TextPrimitive;
			}
			set
			{
				this._TextPrimitive = value;
			}
		}

		#endregion //TextPrimitive	

        #region ValueToMap

        /// <summary>
		/// Returns value for label position
		/// </summary>        
        public virtual object ValueToMap
		{
			get
			{
				return this._ValueToMap;
			}
			set
			{
				this._ValueToMap = value;
			}
		}    
        #endregion //ValueToMap

		#endregion Public Properties	

		#endregion //Properties	
	
		#region Methods

		#region Public Methods

        #region Clone
        /// <summary>
		/// Creates a new <see cref="AxisLabelInfo"/> that is a copy of the current instance.
		/// </summary>
		/// <returns>An <see cref="AxisLabelInfo"/> that is a copy of this instance.</returns>
		object ICloneable.Clone( )
		{
			return this.Clone( );
		}

		/// <summary>
		/// Creates a new <see cref="AxisLabelInfo"/> that is a copy of the current instance.
		/// </summary>
		/// <returns>An <see cref="AxisLabelInfo"/> that is a copy of this instance.</returns>
		public virtual AxisLabelInfo Clone( )
		{
			AxisLabelInfo retValue = new AxisLabelInfo( );
			
			if( this.TextPrimitive != null )
				retValue.TextPrimitive = this.TextPrimitive.Clone();

			retValue.ValueToMap = this.ValueToMap;

			return retValue;
		}
		#endregion //Clone	

		#endregion //Public Methods

		#endregion // Methods
	}
}
