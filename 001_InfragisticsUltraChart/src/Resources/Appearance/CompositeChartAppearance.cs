using System.ComponentModel;
using Infragistics.UltraChart.Data.Series;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// A composite chart: its series and the layers drawing them.
	/// </summary>
	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class CompositeChartAppearance : ChartAppearance
	{
		private SeriesCollection series;

		public CompositeChartAppearance(IChartComponent component) : base(component)
		{
			this.series = new SeriesCollection(component);
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public SeriesCollection Series
		{
			get { return this.series; }
		}

		public override void SetComponent(IChartComponent chartComponent)
		{
			base.SetComponent(chartComponent);
			this.series.SetComponent(chartComponent);
		}
	}

	/// <summary>
	/// One layer of a composite chart: the chart type it draws.
	/// </summary>
	public class ChartLayerAppearance : ChartAppearance
	{
		private Infragistics.UltraChart.Shared.Styles.ChartType chartType;

		public ChartLayerAppearance()
		{
		}

		[NotifyParentProperty(true)]
		public Infragistics.UltraChart.Shared.Styles.ChartType ChartType
		{
			get { return this.chartType; }
			set
			{
				this.chartType = value;
				this.UpdateAll(true, true);
			}
		}
	}
}
