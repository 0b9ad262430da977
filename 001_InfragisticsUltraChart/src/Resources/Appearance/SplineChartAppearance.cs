using System.ComponentModel;
using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// SplineChartAppearance class contains all types of appearance for Spline chart type. It contains references of LineChartAppearance class.
	/// </summary>
	public class SplineChartAppearance:LineChartAppearance
	{
		/// <summary>
		/// Constructor. Creates a SplineChartAppearance object.
		/// </summary>
		public SplineChartAppearance()
		{
		}

		/// <summary>
		/// Constructor. Creates a SplineChartAppearance object with component as its chart component.
		/// </summary>
		/// <param name="component">The model component.</param>
		public SplineChartAppearance(IChartComponent component) : base(component)
		{
		}

		/// <summary>
		/// Declared after the constructors but still set to 0.3f before any constructor body runs,
		/// like every field initializer.
		/// </summary>
		private float splineTension = 0.3f;

		/// <summary>
		/// Get or Set the spline tension of the Spline Chart.
		/// </summary>
		[System.ComponentModel.NotifyParentProperty(true)]
		[LocalizedDescription("SR_213")]
		public float SplineTension
		{
			get
			{
				return splineTension;
			}

			set
			{
				ValidatePropertyDouble("SplineTension", value, 0.0, 0.5);	//tension can't be greater than 0.5
				splineTension = value;				
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Indicates if SplineTension should be persisted.
		/// </summary>
		/// <returns>True if SplineTension is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		protected bool ShouldSerializeSplineTension()
		{			
			// Only a value that differs exactly from 0.3f is persisted.
			return (splineTension != 0.3f);
		}

		/// <summary>
		/// Reset the SplineTension.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public void ResetSplineTension()
		{			
			splineTension=0.3f;
		}

		/// <summary>
		/// Indicates if SplineChartAppearance should be persisted.
		/// </summary>
		/// <returns>True if SplineChartAppearance is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public new bool ShouldSerialize()
		{
			// Declared with new, so a call through a LineChartAppearance reference runs the base
			// version and never checks SplineTension.
			return
				base.ShouldSerialize() ||
				this.ShouldSerializeSplineTension();
		}
	}
}
