using System.ComponentModel;

namespace Infragistics.UltraChart.Resources.Appearance
{
	public partial class ScrollScaleAppearance
	{
		/// <summary>
		/// Returns whether the Visible property differs from its default.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		protected virtual bool ShouldSerializeVisible()
		{
			return this.sbVisible != VISIBLE_DEFAULT;
		}
	}
}
