using System.ComponentModel;

namespace Infragistics.UltraChart.Resources.Appearance
{
	public partial class LegendAppearance
	{
		/// <summary>
		/// Returns whether the Visible property differs from its default.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		protected bool ShouldSerializeVisible()
		{
			return this.visible;
		}
	}
}
