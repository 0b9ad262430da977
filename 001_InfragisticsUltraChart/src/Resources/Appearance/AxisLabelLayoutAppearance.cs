using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing.Design;
using System.Resources;
using System.Security.Permissions;
using System.Web.UI;

using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Resources.Appearance
{
	#region AxisLabelLayoutAppearance

    /// <summary>
    /// Contains Behaviors property to provide ability to control behavior of axis labels.
    /// </summary>
    /// <remarks>
    /// <para class="body">
    /// the same class is used for x-axis, y-axis, z-axis, color as well as x2-axis and y2-axis.
    /// </para>
    /// </remarks>
    /// <seealso cref="LayoutEffectsOnAxis"/>
    /// <seealso cref="AxisLabelLayoutBehaviors"/>
    /// <seealso cref="AxisLabelLayoutBehaviorCollection"/>
    [ TypeConverter(typeof(ExpandableObjectConverter)) ]
	public class AxisLabelLayoutAppearance : ChartAppearance
	{
        #region Constant members
        /// <summary>
        /// Total padding across both sides of a wrapped label: 1 px on each side.
        /// </summary>
        private const int     PADDING_DEFAULT = 2;

        #endregion //Constant members
		#region Constructor
        /// <summary>
        /// Default constructor
        /// </summary>
        public AxisLabelLayoutAppearance( )
            : this( null )
        {
        }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="chartComponent">The <see cref="IChartComponent"/> to which the appearance belongs.</param>
        public AxisLabelLayoutAppearance( IChartComponent chartComponent )
            : base( chartComponent )
        {
        }
        #endregion //Constructor

		#region Properties

        #region Behavior

        private Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors     _Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.None;

		/// <summary>
		/// Gets/sets the behavior of axis label. Please note that if <see cref="LayoutEffectsOnAxis.Datum"/> is retained and respective bit is set using bitwise OR
        /// then set this property with <b>Behavior</b> = AxisLabelLayoutBehaviors.Wrap | AxisLabelLayoutBehaviors.Rotate.
		/// </summary>
		[DefaultValue( AxisLabelLayoutBehaviors.None )]
		[LocalizedDescription("SR_20062_4")]
		[NotifyParentProperty(true)]
		[PersistenceMode(System.Web.UI.PersistenceMode.Attribute)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		public virtual AxisLabelLayoutBehaviors Behavior 
		{
			get
			{
				return this._Behavior;
			}
			set
			{
				this._Behavior = value;
				this.UpdateAll( false, true );
			}
		}
		/// <summary>
		/// Indicates whether <see cref="Behavior"/> property is modified from its default value.
		/// </summary>
		/// <returns>true if <see cref="Behavior"/> is modified from its default value, otherwise false</returns>
		/// <remarks>
		/// Intended for use by the Visual Studio .NET property browser.
		/// </remarks>
		/// <seealso cref="Behavior"/> 
		/// <seealso cref="ResetBehavior"/>
		[EditorBrowsable( EditorBrowsableState.Never )]
		protected virtual bool ShouldSerializeBehavior()
		{
			return this.Behavior != AxisLabelLayoutBehaviors.None;
		}
		/// <summary>
		/// Resets the <see cref="Behavior"/> to its default value.
		/// </summary>
		/// <remarks>
		/// Intended for use by the Visual Studio .NET property browser.
		/// </remarks>
		/// <seealso cref="Behavior" />
		/// <seealso cref="ShouldSerializeBehavior"/>
		[EditorBrowsable( EditorBrowsableState.Never )]
		public virtual void ResetBehavior()
		{
			this.Behavior = AxisLabelLayoutBehaviors.None;
		}
		#endregion //Behavior	
    
        #region BehaviorCollection

        private AxisLabelLayoutBehaviorCollection	_BehaviorCollection	= new AxisLabelLayoutBehaviorCollection( );
        

        /// <summary>
        /// Gets the behavior collection of axis label. 
        /// </summary>
        /// <remarks>
        /// <para class="body">
        /// If the collection has more than 1 element all of them are applied in a hierarchy specified by <see cref="AxisLabelLayoutBehavior.Order"/> property i.e.
        /// 1st element is applied first; if the behavior does not work, then the next behavior from the collection is applied.
        /// If AxisLabelLayoutBehaviorCollection has less than 2 behaviors then <see cref="AxisLabelLayoutAppearance.Behavior"/> property is applied.
        /// </para>
        /// <para class="body">
        /// Please note that if <see cref="LayoutEffectsOnAxis.Datum"/> is retained and respective bit is set using bitwise OR
        /// then <see cref="AxisLabelLayoutBehaviorCollection"/> should contain <see cref="AxisLabelLayoutBehaviors.Rotate"/> as well as <see cref="AxisLabelLayoutBehaviors.Wrap"/>
        /// along with <see cref="AxisLabelLayoutBehaviors.Datum"/>.
        /// </para> 
        /// </remarks>
        [LocalizedDescription("SR_20062_5")]
        [NotifyParentProperty( true )]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [PersistenceMode(System.Web.UI.PersistenceMode.InnerProperty)]
        public virtual AxisLabelLayoutBehaviorCollection BehaviorCollection 
        {
            get
            {
                return this._BehaviorCollection;
            }
        }
        /// <summary>
        /// Indicates whether <see cref="BehaviorCollection"/> property is modified from its default value.
        /// </summary>
        /// <returns>true if <see cref="BehaviorCollection"/> is modified from its default value, otherwise false</returns>
        /// <remarks>
        /// Intended for use by the Visual Studio .NET property browser.
        /// </remarks>
        /// <seealso cref="BehaviorCollection"/> 
        /// <seealso cref="ResetBehaviorCollection"/>
        [EditorBrowsable( EditorBrowsableState.Never )]
        protected virtual bool ShouldSerializeBehaviorCollection()
        {
            return ( this.BehaviorCollection.Count > 0 );
        }
        /// <summary>
        /// Resets the <see cref="BehaviorCollection"/> to its default value.
        /// </summary>
        /// <remarks>
        /// Intended for use by the Visual Studio .NET property browser.
        /// </remarks>
        /// <seealso cref="BehaviorCollection" />
        /// <seealso cref="ShouldSerializeBehaviorCollection"/>
        [EditorBrowsable( EditorBrowsableState.Never )]
        protected virtual void ResetBehaviorCollection()
        {
            this.BehaviorCollection.Clear( );
        }

        /// <summary>
        /// Sets the BehaviorCollection equal to the value passed in.
        /// </summary>
        /// <param name="value"></param>
        protected virtual void SetBehaviorCollection( AxisLabelLayoutBehaviorCollection value )
        {
            // A null value is ignored, so the existing collection stays in place. A value that is
            // accepted is given this appearance's component.
            if ( null != value )
            {
                this._BehaviorCollection = value;
                this._BehaviorCollection.SetComponent( this.component );
                this.UpdateAll( false, true );
            }
        }

        #endregion //BehaviorCollection

        #region Padding

        private int     _Padding = PADDING_DEFAULT;

        /// <summary>
        /// Gets or sets  the padding value to be added on the sides of labels.
        /// </summary>   
        /// <remarks>
        /// <para class="body">
        /// <see cref="Padding"/> is being used when Wrap the axis labels(see <see cref="AxisLabelLayoutBehaviors.Wrap"/>). 
        /// by default it is 2 pixels for both sides (1 pixel for left side and 1 pixel for right side).
        /// </para>
        /// </remarks>
        [DefaultValue( PADDING_DEFAULT )]
		[LocalizedDescription("SR_20062_6")]
		[NotifyParentProperty(true)]
        [PersistenceMode(System.Web.UI.PersistenceMode.Attribute)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		public virtual int Padding 
		{
			get
			{
				return this._Padding;
			}
			set
			{
				this._Padding = value;
                this.UpdateAll( false, true );
			}
		}
		/// <summary>
		/// Indicates whether <see cref="Padding"/> property is modified from its default value.
		/// </summary>
		/// <returns>true if <see cref="Padding"/> is modified from its default value, otherwise false</returns>
		/// <remarks>
		/// Intended for use by the Visual Studio .NET property browser.
		/// </remarks>
		/// <seealso cref="Padding"/> 
		/// <seealso cref="ResetPadding"/>
		[EditorBrowsable( EditorBrowsableState.Never )]
		protected virtual bool ShouldSerializePadding()
		{
			return this.Padding != PADDING_DEFAULT;
		}
		/// <summary>
		/// Resets the <see cref="Padding"/> to its default value.
		/// </summary>
		/// <remarks>
		/// Intended for use by the Visual Studio .NET property browser.
		/// </remarks>
		/// <seealso cref="Padding" />
		/// <seealso cref="ShouldSerializePadding"/>
		[EditorBrowsable( EditorBrowsableState.Never )]
		public virtual void ResetPadding()
		{
			this.Padding = PADDING_DEFAULT;
		}
		#endregion //Padding

		#endregion //Properties

		#region Methods

		#region Public methods

        #region Clone
        /// <summary>
        /// Creates and returns a copy of this AxisLabelLayoutAppearance object.
        /// </summary>
        /// <returns>A copy of this AxisLabelLayoutAppearance object.</returns>
        public virtual AxisLabelLayoutAppearance Clone()
        {
            // The behavior collection is set first and then Behavior and Padding. Each of these
            // calls UpdateAll on the new object. The collection is cloned, so the copy does not
            // share it with the source.
            AxisLabelLayoutAppearance retValue = new AxisLabelLayoutAppearance( this.component );

            retValue.SetBehaviorCollection( this.BehaviorCollection.Clone() as AxisLabelLayoutBehaviorCollection );
            retValue.Behavior               = this.Behavior;
            retValue.Padding                = this.Padding;

            return retValue;
        }
        #endregion //Clone	

        #region Reset

        /// <summary>
		/// Resets all attributes to their default values.
		/// </summary>
        [EditorBrowsable( EditorBrowsableState.Never )]
        public virtual void Reset()
        {
            // Each reset goes through a setter or Clear, so each one calls UpdateAll.
            this.ResetBehaviorCollection( );
            this.ResetBehavior( );
            this.ResetPadding( );
        }
        #endregion //Reset	
    
        #region ShouldSerialize
        /// <summary>
		/// Determines if attribute values are ready for binary serialization.
		/// </summary>
		/// <returns>True if any attribute has a value.</returns>
        [EditorBrowsable( EditorBrowsableState.Never )]
        public virtual bool ShouldSerialize()
        {			
            return this.ShouldSerializeBehaviorCollection() || this.ShouldSerializeBehavior( ) || this.ShouldSerializePadding( ) ;
        }
        #endregion // ShouldSerialize

		#endregion //Public Methods

		#endregion // Methods
	}

	#endregion //AxisLabelLayoutAppearance
}
