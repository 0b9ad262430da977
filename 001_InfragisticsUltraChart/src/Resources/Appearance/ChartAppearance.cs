using System;
using System.ComponentModel;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// Base of every appearance: a property bag that tells its chart component to redraw when
	/// one of its settings changes.
	/// </summary>
	public class ChartAppearance : IProvideChartComponent
	{
		/// <summary>
		/// The chart the appearance belongs to; null while it is not attached.
		/// </summary>
		protected internal IChartComponent component;

		internal bool noUpdate = false;

		public ChartAppearance()
		{
		}

		public ChartAppearance(IChartComponent component)
		{
			this.component = component;
		}

		/// <summary>
		/// The chart the appearance belongs to.
		/// </summary>
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public IChartComponent ChartComponent
		{
			get { return this.component; }
			set { this.SetComponent(value); }
		}

		/// <summary>
		/// Attaches the appearance to a chart component.
		/// </summary>
		public virtual void SetComponent(IChartComponent chartComponent)
		{
			this.component = chartComponent;
		}

		/// <summary>
		/// Suspends (true) or resumes (false) the redraw requests of UpdateAll.
		/// </summary>
		public void SetNoUpdate(bool noUpdate)
		{
			this.noUpdate = noUpdate;
		}

		/// <summary>
		/// Tells the chart that a setting changed: relayout when the change moves things
		/// (legend, titles, data), repaint when only the look of the scene changes.
		/// </summary>
		protected internal virtual void UpdateAll(bool relayout, bool repaint)
		{
			if (this.noUpdate || this.component == null || !(relayout || repaint))
			{
				return;
			}

			this.component.Invalidate(relayout ? CacheLevel.LayerLevelCache : CacheLevel.PrimitiveLevelCache);
		}

		/// <summary>
		/// Refuses a value outside min..max.
		/// </summary>
		protected void ValidatePropertyInt(string propertyName, int value, int min, int max)
		{
			if (value < min || value > max)
			{
				throw new ArgumentOutOfRangeException(propertyName, value, String.Format("{0} must lie between {1} and {2}.", propertyName, min, max));
			}
		}

		/// <summary>
		/// Refuses a value outside min..max.
		/// </summary>
		protected void ValidatePropertyDouble(string propertyName, double value, double min, double max)
		{
			if (!(value >= min && value <= max))
			{
				throw new ArgumentOutOfRangeException(propertyName, value, String.Format("{0} must lie between {1} and {2}.", propertyName, min, max));
			}
		}
	}
}
