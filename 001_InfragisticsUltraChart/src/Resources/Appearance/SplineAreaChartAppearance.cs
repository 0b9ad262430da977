using System.ComponentModel;
using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// SplineAreaChartAppearance class contains all types of appearance for SplineArea chart type. It contains references of AreaChartAppearance class.
	/// </summary>
	public class SplineAreaChartAppearance : AreaChartAppearance
	{
		// Variables used in this class
		private float splineTension = 0.3f;

		/// <summary>
		/// Constructor. Creates a SplineAreaChartAppearance object.
		/// </summary>
		public SplineAreaChartAppearance() 
		{
		}

		/// <summary>
		/// Constructor. Creates a SplineAreaChartAppearance object with component as its chart component.
		/// </summary>
		/// <param name="component">The model component.</param>
		public SplineAreaChartAppearance(IChartComponent component) : base(component) 
		{
		}

		/// <summary>
		/// Get or Set the spline tension of the SplineArea Chart.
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
				// The tension must lie between 0 and 0.5, and the check runs before the field is
				// written.
				ValidatePropertyDouble("SplineTension", value, 0.0, 0.5); //tension can't be greater than 0.5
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
			// This is an exact float comparison with the default 0.3f.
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
		/// Indicates if SplineAreaChartAppearance should be persisted.
		/// </summary>
		/// <returns>True if SplineAreaChartAppearance is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public new bool ShouldSerialize()
		{
			// Declared with new, so it hides the base method rather than overriding it. A call
			// through an AreaChartAppearance reference runs the base version and skips
			// SplineTension.
			return
				base.ShouldSerialize() ||
				this.ShouldSerializeSplineTension();
		}
	}
}
