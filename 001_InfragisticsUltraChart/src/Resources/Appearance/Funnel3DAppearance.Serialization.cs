using System.ComponentModel;

namespace Infragistics.UltraChart.Resources.Appearance
{
	public partial class Funnel3DAppearance
	{
		/// <summary>
		/// Returns whether the Flat property differs from its default.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		protected virtual bool ShouldSerializeFlat()
		{
			return this.pyramid;
		}
	}
}
