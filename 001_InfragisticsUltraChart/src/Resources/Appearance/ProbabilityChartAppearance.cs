using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// Probability Chart Appearance class contains all types of appearance for probability chart type. It contains references of ProbabilityChartAppearance class.
	/// </summary>
	public class ProbabilityChartAppearance : ScatterChartAppearance
	{
		/// <summary>
		/// Constructor.Creates a ProbabilityChartAppearance object.
		/// </summary>
		public ProbabilityChartAppearance()
		{
		}

		/// <summary>
		/// Constructor. Creates a ProbabilityChartAppearance object with component as its chart component.
		/// </summary>
		/// <param name="component">The model component.</param>
		public ProbabilityChartAppearance(IChartComponent component) : base(component)
		{
		}
	}
}
