#region Using directives

using Infragistics.UltraChart.Shared.Styles;
using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Resources.Appearance;
	
#endregion //Using directives

namespace Infragistics.UltraChart.Core.Layers
{	
	/// <summary>
	/// Represents a 3D cone chart layer.
	/// </summary>
	/// 
	public class Cone3DLayer : Hierarchical3DLayer
	{
		#region Constructor

		/// <summary>
		/// Creates a 3D cone chart layer.
		/// </summary>
		/// 
		public Cone3DLayer( IChartComponent component, ChartCore core )
			: base( component, core )
		{ }
		#endregion //Constructor

		#region Base Overrides

		#region GetAppearance

		/// <summary>
		/// Returns the default appearance that should be applied to this kind of layer.
		/// </summary>
		public override ChartAppearance GetAppearance()
		{
			// An appearance from the base takes precedence; the Cone3D default is used only when
			// it returns null.
			ChartAppearance chartAppearance = base.GetAppearance();

			if ( null != chartAppearance )
				return chartAppearance;

			return this.ChartComponent.GetChartAppearance( ChartAppearanceTypes.Cone3D );
		}

		#endregion //GetAppearance

		#endregion //Base Overrides
		#region Base Overrides

		/// <summary>
		/// Offset to apply to teh transform offset x axis rotation in the Data perspective view matrix.
		/// </summary>
		protected override float TransformOffsetX
		{
			// The extra 180 degrees flips the shape about the X axis compared with the funnel.
			get
			{
				return 180f;
			}
		}

		protected override ChartType ForChartType
		{
			get
			{
				return ChartType.ConeChart3D;
			}
		}

		#endregion //Base Overrides
	}
}
