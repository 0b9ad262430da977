using System;
using System.ComponentModel;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// The appearance properties of a doughnut chart; a doughnut is a pie with a hole, so it has
	/// the same properties.
	/// </summary>
	[TypeConverter(typeof(System.ComponentModel.ExpandableObjectConverter))]
	public class DoughnutChartAppearance : PieChartAppearance
	{
		/// <summary>
		/// Constructor
		/// </summary>
		public DoughnutChartAppearance() : this(null) { }

		/// <summary>
		/// Constructor
		/// </summary>
		public DoughnutChartAppearance(IChartComponent chartComponent) : base(chartComponent)
		{
		}
	}
}
