using System.ComponentModel;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// The data columns of the Gantt items. It holds no setting that anything reads.
	/// </summary>
	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class GanttColumnAppearance : ChartAppearance
	{
		public GanttColumnAppearance(IChartComponent component) : base(component)
		{
		}

		/// <summary>
		/// Returns whether any setting differs from its default: there is none.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public bool ShouldSerialize()
		{
			return false;
		}

		/// <summary>
		/// Restores the defaults.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public void Reset()
		{
			this.UpdateAll(false, true);
		}
	}
}
