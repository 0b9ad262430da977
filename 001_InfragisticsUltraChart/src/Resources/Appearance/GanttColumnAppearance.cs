using System.ComponentModel;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// Which data columns hold the parts of the Gantt items; -1 leaves a part unused.
	/// </summary>
	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class GanttColumnAppearance : ChartAppearance
	{
		private int seriesLabelsColumnIndex = -1;
		private int itemLabelsColumnIndex = -1;
		private int startTimeColumnIndex = -1;
		private int endTimeColumnIndex = -1;

		public GanttColumnAppearance(IChartComponent component) : base(component)
		{
		}

		[DefaultValue(-1)]
		[NotifyParentProperty(true)]
		public int SeriesLabelsColumnIndex
		{
			get { return this.seriesLabelsColumnIndex; }
			set
			{
				this.seriesLabelsColumnIndex = value;
				this.UpdateAll(false, true);
			}
		}

		[DefaultValue(-1)]
		[NotifyParentProperty(true)]
		public int ItemLabelsColumnIndex
		{
			get { return this.itemLabelsColumnIndex; }
			set
			{
				this.itemLabelsColumnIndex = value;
				this.UpdateAll(false, true);
			}
		}

		[DefaultValue(-1)]
		[NotifyParentProperty(true)]
		public int StartTimeColumnIndex
		{
			get { return this.startTimeColumnIndex; }
			set
			{
				this.startTimeColumnIndex = value;
				this.UpdateAll(false, true);
			}
		}

		[DefaultValue(-1)]
		[NotifyParentProperty(true)]
		public int EndTimeColumnIndex
		{
			get { return this.endTimeColumnIndex; }
			set
			{
				this.endTimeColumnIndex = value;
				this.UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Returns whether any setting differs from its default.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public bool ShouldSerialize()
		{
			return this.seriesLabelsColumnIndex != -1 || this.itemLabelsColumnIndex != -1 || this.startTimeColumnIndex != -1 || this.endTimeColumnIndex != -1;
		}

		/// <summary>
		/// Restores the defaults.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public void Reset()
		{
			this.seriesLabelsColumnIndex = -1;
			this.itemLabelsColumnIndex = -1;
			this.startTimeColumnIndex = -1;
			this.endTimeColumnIndex = -1;
			this.UpdateAll(false, true);
		}
	}
}
