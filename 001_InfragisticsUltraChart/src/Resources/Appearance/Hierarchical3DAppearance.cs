using System;
using Infragistics.UltraChart.Shared.Styles;
using System.ComponentModel;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// The base hierarchical appearance for the Cone, Funnel, and Pyramid charts.
	/// </summary>
	public abstract class Hierarchical3DAppearance : ChartTypeAppearance, IOthersCategory
	{
		/// <summary>
		/// This is created in the constructor and has no setter, so the Labels property always
		/// returns the same instance.
		/// </summary>
		private HierarchicalChart3DLabelsAppearance _Labels;

		/// <summary>
		/// Constructor
		/// </summary>
		protected Hierarchical3DAppearance() : this( null ) { }

		/// <summary>
		/// These are the base defaults. Cone3DAppearance and Pyramid3DAppearance override Sort and
		/// Axis with their own fields, so these two fields are not read through those properties
		/// for those types.
		/// </summary>
		private SortStyle _Sort = SortStyle.Descending;
		private HierarchicalChartAxis _Axis = HierarchicalChartAxis.HeightAndRadius;
		private double _Spacing = 0;
		/// <summary>
		/// This is a percentage on a 0 to 100 scale, not a fraction. The default of 3 appears in
		/// three places below.
		/// </summary>
		private double _OthersCategoryPercent = 3;
		private string _OthersCategoryText = "Others";

		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="chartComponent"></param>
        protected Hierarchical3DAppearance(IChartComponent chartComponent)
            : base(chartComponent)
		{
			// The labels share the chart component passed here. SetComponent later re-points them
			// when the component changes.
			_Labels = new HierarchicalChart3DLabelsAppearance( chartComponent );
		}

		/// <summary>
		/// Determines sorting of slices in chart 
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[DefaultValue( SortStyle.Descending )]
		[LocalizedDescription("SR_20062_25")]
		[NotifyParentProperty(true)]
		[System.Web.UI.PersistenceMode( System.Web.UI.PersistenceMode.Attribute)]
		public virtual SortStyle Sort 
		{
			get { return _Sort;}
			set 
			{
				_Sort = value; 
				UpdateAll( false, true );
			}
		}

		#region Sort

		/// <summary>
		/// This method indicates whether to serialize this object to InitializeComponent or not.
		/// </summary>
		/// <returns></returns>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		protected virtual bool ShouldSerializeSort( )
		{
			// The default here must match the DefaultValue attribute and ResetSort, or the
			// designer will disagree with the reset.
			return Sort != SortStyle.Descending;
		}


		/// <summary>
		/// This method allows the designer to reset the object to its default state.
		/// </summary>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public virtual void ResetSort( )
		{
			Sort = SortStyle.Descending;
		}
		
		#endregion Sort
		
		/// <summary>
		/// Determines which attribute of the chart will be affected by the values. 
		/// Axis.HeightAndRadius—> Height and Radius of slices will depend on data values.
		///	Axis.Height —> Height of slices will depend on data values.
		///	Axis.Radius —>Radius of slices will depend on data values.
		///	Axis.HeigthWithSlopeConstant —>Height of the slices will depend on data values and 
		///		the mathematically calculated radius will depend on the height
		/// </summary>
		[LocalizedDescription("SR_20062_26")]
		[DefaultValue( HierarchicalChartAxis.HeightAndRadius )]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[NotifyParentProperty(true)]
		[System.Web.UI.PersistenceMode( System.Web.UI.PersistenceMode.Attribute)]
		public virtual HierarchicalChartAxis Axis 
		{
			get { return _Axis;}
			set 
			{
				_Axis = value; 
				UpdateAll( false, true );
			}
		}

		#region Axis
		/// <summary>
		/// This method indicates whether to serialize this object to InitializeComponent or not.
		/// </summary>
		/// <returns></returns>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		protected virtual bool ShouldSerializeAxis( )
		{
			// Derived types replace this default, so ShouldSerializeAxis and ResetAxis are
			// overridden together with Axis.
			return Axis != HierarchicalChartAxis.HeightAndRadius;
		}

		/// <summary>
		/// This method allows the designer to reset the object to its default state.
		/// </summary>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public virtual void ResetAxis( )
		{
			Axis = HierarchicalChartAxis.HeightAndRadius;
		}
		#endregion Axis

		/// <summary>
		/// Determines the spacing of each slice from the one above and below it 
		/// </summary>
		[LocalizedDescription("SR_20062_30")]
		[NotifyParentProperty(true)]
		[DefaultValue( 0d ) ]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[System.Web.UI.PersistenceMode( System.Web.UI.PersistenceMode.Attribute)]
		public virtual double Spacing 
		{
			get { return _Spacing;}
			set 
			{
				// Spacing is checked against the range 0 to 1 before it is stored. An out-of-range
				// value is refused, and the old spacing and display are kept.
				this.ValidatePropertyDouble( "Spacing", value, 0, 1 );				
				_Spacing = value;
				UpdateAll( false, true );
			}
		}

		#region Spacing

		/// <summary>
		/// This method indicates whether to write this object to the designer's InitializeComponent method or not.
		/// </summary>
		/// <returns></returns>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		protected virtual bool ShouldSerializeSpacing()
		{
			// This is an exact double comparison with 0. Any nonzero spacing, however small, is
			// serialized.
			return Spacing != 0;
		}

		/// <summary>
		/// This method allows the designer to reset this object to its default state.
		/// </summary>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public virtual void ResetSpacing()
		{
			Spacing = 0;
		}

		#endregion Spacing

		#region OthersCategoryPercent

		#region OthersCategoryPercent Property

		/// <summary>
		/// Minimum Percentage (0-100) a slice must be before it will not be 
		/// classified as an "Other" slice. - dual use both Area and Bar
		/// Built in support is provided for the "others" slice in these formats       
		/// </summary>
		[DefaultValue( 3.0d ) ]
		[NotifyParentProperty(true)]
		[LocalizedDescription("SR_20062_31")]
		public virtual double OthersCategoryPercent 
		{
			get { return _OthersCategoryPercent;}
			set
			{
				// The range is 0 to 100. A value of 0 passes, and so does 100.
				this.ValidatePropertyDouble( "OthersCategoryPercent", value, 0, 100.0 );				
				_OthersCategoryPercent = value;
				UpdateAll(false,true);				
			}

		}

		#endregion

		#region ShouldSerialize
		/// <summary>
		/// Gets whether to serialize the OthersCategoryPercent property
		/// </summary>
		/// <returns>true if the property should be serialized otherwise false</returns>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		protected virtual bool ShouldSerializeOthersCategoryPercent()
		{
			// This is an exact comparison with 3.0. For example, 3.0000001 counts as changed and
			// is written.
			return OthersCategoryPercent != 3.0d;
		}



		#endregion ShouldSerialize

		#region ResetXXX
		/// <summary>
		/// Resets the OthersCategoryPercent to its default value
		/// </summary>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public virtual void ResetOthersCategoryPercent()
		{
			this.OthersCategoryPercent = 3.0d;
		}
		#endregion ResetXXX

		#endregion OthersCategoryPercent

		#region OthersCategoryText

		#region OthersCategoryText Property

		/// <summary>
		/// String to use as text for the others category
		/// </summary>
		[DefaultValue( "Others" ) ]
		[NotifyParentProperty(true)]
		[LocalizedDescription("SR_20062_32")]
		public virtual string OthersCategoryText 
		{
			get { return this._OthersCategoryText;}
			set
			{
				this._OthersCategoryText = value;
				UpdateAll(false,true);				
			}
		}

		#endregion

		#region ShouldSerialize
		/// <summary>
		/// Gets whether to serialize the OthersCategoryText property
		/// </summary>
		/// <returns>true if the property should be serialized otherwise false</returns>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		protected virtual bool ShouldSerializeOthersCategoryText()
		{
			// A null text differs from "Others" and is therefore serialized.
			return this.OthersCategoryText != "Others";
		}



		#endregion ShouldSerialize

		#region ResetXXX
		/// <summary>
		/// Resets the OthersCategoryText to its default value
		/// </summary>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public virtual void ResetOthersCategoryText()
		{
			this.OthersCategoryText = "Others";
		}
		#endregion ResetXXX

		#endregion OthersCategoryText

		#region Labels
		/// <summary>
		/// Font and rendering properties for the labels that WillDrawEvent in the chart. This property allows users to apply default formatting to the labels that the control will draw.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[NotifyParentProperty(true)]
		[System.Web.UI.PersistenceMode( System.Web.UI.PersistenceMode.InnerProperty)]
		public virtual HierarchicalChart3DLabelsAppearance Labels
		{
			get
			{
				return _Labels;
			}
		}

		/// <summary>
		/// This method indicates whether to serialize this object in the InitializationComponent method or not.
		/// </summary>
		/// <returns></returns>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		protected virtual bool ShouldSerializeLabels()
		{
			// Serialization depends only on whether the label object itself reports non-default
			// state.
			return this.Labels.ShouldSerialize();
		}

		/// <summary>
		/// This method allows the designer to reset the object to the default state.
		/// </summary>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public virtual void ResetLabels()
		{
			this.Labels.Reset();
		}
		#endregion Labels

		#region Base Class Overrides
		public override void SetComponent(IChartComponent chartComponent)
		{
			base.SetComponent(chartComponent);
			// The base type is given the component first, and then the nested labels are kept on
			// the same component.
			Labels.SetComponent( chartComponent );
		}
		#region Should Serialize/Reset

		/// <summary>
		/// This method instructs the designer whether to write this object to the InitializeComponent or not.
		/// </summary>
		/// <returns></returns>
		public override bool ShouldSerialize( )
		{
			// The checks go through the virtual ShouldSerialize methods, so derived defaults for
			// Sort and Axis are honoured here.
			return 
				ShouldSerializeAxis() ||
				ShouldSerializeLabels() ||
				ShouldSerializeOthersCategoryPercent() ||
				ShouldSerializeOthersCategoryText() ||
				ShouldSerializeSort() ||
				ShouldSerializeSpacing();
		}

		/// <summary>
		/// This method allows the designer to reset the object to its default state.
		/// </summary>
		public virtual void Reset( )
		{
			// These are virtual calls, so a derived type's ResetSort and ResetAxis restore that
			// type's defaults, not Descending and HeightAndRadius.
			ResetAxis();
			ResetLabels();
			ResetOthersCategoryPercent();
			ResetOthersCategoryText();
			ResetSort();
			ResetSpacing();
		}
		
		#endregion Should Serialize/Reset
		#endregion //Base Class Overrides
	}
}
