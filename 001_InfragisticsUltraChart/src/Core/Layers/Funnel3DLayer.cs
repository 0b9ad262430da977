#region Using directives

using Infragistics.UltraChart.Shared.Styles;
using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Resources.Appearance;
	
#endregion //Using directives

namespace Infragistics.UltraChart.Core.Layers
{	
	/// <summary>
	/// Represents a 3D funnel chart layer.
	/// </summary>
	/// 
	public class Funnel3DLayer : Hierarchical3DLayer
	{
		#region Constructor

		/// <summary>
		/// Creates a 3D funnel chart layer.
		/// </summary>
		/// 
		public Funnel3DLayer( IChartComponent component, ChartCore core )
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
			// An appearance from the base takes precedence; the Funnel3D default is used only when
			// it returns null.
			ChartAppearance chartAppearance = base.GetAppearance();

			if ( null != chartAppearance )
				return chartAppearance;

			return this.ChartComponent.GetChartAppearance( ChartAppearanceTypes.Funnel3D );
		}

		#endregion //GetAppearance

		#endregion //Base Overrides
		#region Base Overrides

		/// <summary>
		/// The funnel keeps the default transform offsets of zero, so it is drawn unflipped.
		/// </summary>
		protected override ChartType ForChartType
		{
			get
			{
				return ChartType.FunnelChart3D;
			}
		}

		#endregion //Base Overrides
	}
}
