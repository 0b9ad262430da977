using System;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Resources
{
	/// <summary>
	/// The chart as seen by its appearances and layers.
	/// </summary>
	public interface IChartComponent
	{
		/// <summary>
		/// The kind of output currently being rendered.
		/// </summary>
		RenderingType RenderingType { get; }

		/// <summary>
		/// Returns the appearance of the given kind.
		/// </summary>
		ChartAppearance GetChartAppearance(ChartAppearanceTypes type);

		/// <summary>
		/// Marks the drawn chart stale down to the given level and asks for a redraw.
		/// </summary>
		void Invalidate(CacheLevel level);

		/// <summary>
		/// Returns an ArrayList of the names of the properties the designer hides.
		/// </summary>
		object GetComponentInfo();

		/// <summary>
		/// Whether the chart is being edited in a designer.
		/// </summary>
		bool IsDesignMode();

		/// <summary>
		/// Replaces the data with the sample data shown at design time.
		/// </summary>
		void ResetDemoData();
	}

	/// <summary>
	/// An object that belongs to a chart component.
	/// </summary>
	public interface IProvideChartComponent
	{
		IChartComponent ChartComponent { get; set; }
	}

	/// <summary>
	/// A collection of chart objects.
	/// </summary>
	public interface IChartCollection : System.Collections.IList, ICloneable
	{
	}

	/// <summary>
	/// A chart whose settings can be saved and loaded as presets.
	/// </summary>
	public interface ISupportPresetSerialization
	{
	}
}
