using System.ComponentModel;

namespace Infragistics.UltraChart.Resources.Appearance
{
	public partial class CandleChartAppearance
	{
		/// <summary>
		/// Returns whether the VolumeVisible property differs from its default.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		protected bool ShouldSerializeVolumeVisible()
		{
			return this.showvolume;
		}
	}
}
