using System.ComponentModel;

namespace Infragistics.UltraChart.Resources.Appearance
{
	public partial class LineChartAppearance
	{
		/// <summary>
		/// Returns whether the HighLightLines property differs from its default.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		protected bool ShouldSerializeHighLightLines()
		{
			return this.highLightLines;
		}
	}
}
