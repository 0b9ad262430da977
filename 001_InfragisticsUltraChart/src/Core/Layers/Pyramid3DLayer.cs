#region Using directives

using Infragistics.UltraChart.Shared.Styles;
using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Resources.Appearance;
	
#endregion //Using directives

namespace Infragistics.UltraChart.Core.Layers
{	
	/// <summary>
	/// Represents a 3D pyramid chart layer.
	/// </summary>
	/// 
	public class Pyramid3DLayer : Hierarchical3DLayer
	{
		#region Constructor

		/// <summary>
		/// Creates a 3D pyramid chart layer.
		/// </summary>
		/// 
		public Pyramid3DLayer( IChartComponent component, ChartCore core )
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
			// An appearance from the base takes precedence; the Pyramid3D default is used only
			// when it returns null.
			ChartAppearance chartAppearance = base.GetAppearance();

			if ( null != chartAppearance )
				return chartAppearance;

			return this.ChartComponent.GetChartAppearance( ChartAppearanceTypes.Pyramid3D );
		}

		#endregion //GetAppearance

		#endregion //Base Overrides
		#region Base Overrides

		/// <summary>
		/// Offset to apply to teh transform offset x axis rotation in the Data perspective view matrix.
		/// </summary>
		protected override float TransformOffsetX
		{
			// The extra 180 degrees flips the pyramid about the X axis, like the cone.
			get
			{
				return 180f;
			}
		}

		/// <summary>
		/// The extra 40 degrees tilts the view about Y, giving a different default angle from the
		/// cone.
		/// </summary>
		protected override float TransformOffsetY
		{
			get
			{
				return 40f;
			}
		}

		protected override ChartType ForChartType
		{
			get
			{
				return ChartType.PyramidChart3D;
			}
		}


		#endregion //Base Overrides
	}
}
