using System;
using Infragistics.UltraChart.Shared.Styles;
using System.ComponentModel;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// The set of properties that define the cone in 3D
	/// </summary>
	public class Cone3DAppearance : Hierarchical3DAppearance
	{
		/// <summary>
		/// Constructor
		/// </summary>
		public Cone3DAppearance() { }

		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="chartComponent"></param>
		public Cone3DAppearance( IChartComponent chartComponent )
			: base(chartComponent)
		{

		}

		/// <summary>
		/// These fields hide the base fields. The overridden Sort and Axis read and write only
		/// these, so the cone defaults to Ascending and HeightWithSlopeConstant.
		/// </summary>
		private SortStyle _Sort = SortStyle.Ascending;
		private HierarchicalChartAxis _Axis = HierarchicalChartAxis.HeightWithSlopeConstant;

		/// <summary>
		/// Determines sorting of slices in chart 
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[DefaultValue( SortStyle.Ascending )]
		[LocalizedDescription("SR_20062_25")]
		[NotifyParentProperty(true)]
		[System.Web.UI.PersistenceMode( System.Web.UI.PersistenceMode.Attribute)]
		public override SortStyle Sort 
		{
			get { return _Sort;}
			set 
			{
				// The value is stored only in this type's field. The base _Sort is left unchanged.
				_Sort = value;
				UpdateAll( false, true );
			}
		}

		#region Sort

		/// <summary>
		/// This method indicates whether to write this object to the designer's InitializeComponent method or not.
		/// </summary>
		/// <returns></returns>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		protected override bool ShouldSerializeSort( )
		{
			// The serialization test must use the same default as the field initializer,
			// Ascending. Otherwise a fresh cone would be written out or would reset wrongly.
			return Sort != SortStyle.Ascending;
		}


		/// <summary>
		/// This method allows the designer to reset this object to its default state.
		/// </summary>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public override void ResetSort( )
		{
			Sort = SortStyle.Ascending;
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
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[DefaultValue( HierarchicalChartAxis.HeightWithSlopeConstant )]
		[NotifyParentProperty(true)]
		[System.Web.UI.PersistenceMode( System.Web.UI.PersistenceMode.Attribute)]
		public override HierarchicalChartAxis Axis 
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
		/// This method indicates whether to write this object to the designer's InitializeComponent method or not.
		/// </summary>
		/// <returns></returns>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		protected override bool ShouldSerializeAxis( )
		{
			// Serialization is measured against HeightWithSlopeConstant, the default this type's
			// field starts with.
			return Axis != HierarchicalChartAxis.HeightWithSlopeConstant;
		}


		/// <summary>
		/// This method allows the designer to reset the object to its default state.
		/// </summary>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public override void ResetAxis( )
		{
			// Both Reset in the base type and the designer reach this override, so resetting a
			// cone restores HeightWithSlopeConstant.
			Axis = HierarchicalChartAxis.HeightWithSlopeConstant;
		}
		#endregion Axis
	}
}
