using System;
using Infragistics.UltraChart.Shared.Styles;
using System.ComponentModel;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// The set of 3d properties for a pyramid chart.
	/// </summary>
	public class Pyramid3DAppearance : Hierarchical3DAppearance
	{
		/// <summary>
		/// Constructor
		/// </summary>
		public Pyramid3DAppearance() { }

		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="chartComponent"></param>
		public Pyramid3DAppearance( IChartComponent chartComponent )
			: base( chartComponent )
		{

		}

		/// <summary>
		/// These fields hide the base fields, so a pyramid defaults to Ascending and
		/// HeightWithSlopeConstant rather than the base defaults.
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
				// Only this type's field is written. The base Sort state is not touched.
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
			// This must match the Ascending initializer above so that a fresh pyramid reports
			// nothing to serialize.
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
		[DefaultValue( HierarchicalChartAxis.HeightWithSlopeConstant )]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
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
			// The comparison is against this type's own default, not the base HeightAndRadius.
			return Axis != HierarchicalChartAxis.HeightWithSlopeConstant;
		}


		/// <summary>
		/// This method allows the designer to reset the object to its default state.
		/// </summary>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public override void ResetAxis( )
		{
			// This is reached through the base Reset by a virtual call, so a full reset restores
			// this type's default.
			Axis = HierarchicalChartAxis.HeightWithSlopeConstant;
		}
		#endregion Axis
	}
}
