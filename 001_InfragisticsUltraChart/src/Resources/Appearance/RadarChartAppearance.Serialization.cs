using System.ComponentModel;

namespace Infragistics.UltraChart.Resources.Appearance
{
	public partial class RadarChartAppearance
	{
		/// <summary>
		/// Returns whether the ColorFill property differs from its default.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		protected bool ShouldSerializeColorFill()
		{
			return this.colorFill;
		}
	}
}
