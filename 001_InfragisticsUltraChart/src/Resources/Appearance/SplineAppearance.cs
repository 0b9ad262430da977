using System.ComponentModel;
using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
    /// Defines the appearance of a spline.
	/// </summary>
	public class SplineAppearance : AppearanceHelper
	{		
		
		//Variables
		private int lineThickness=3;
		/// <summary>
		/// Thickness defaults to 3 here, while RadarChartAppearance uses 1.
		/// ShouldSerializeThickness and ResetThickness use the same literal 3.
		/// </summary>
		private LineDrawStyle drawStyle=LineDrawStyle.Solid;
		private float splineTension = 0.3f;
        
        /// <summary>
        /// Constructor
        /// </summary>
		public SplineAppearance() : this(null)
		{
		}

        /// <summary>
        /// Constructor with initialization
        /// </summary>
        /// <param name="chartComponent"></param>
		public SplineAppearance(IChartComponent chartComponent)
		{
			// Only the component is set here. Parent and property name stay unset, unlike with the
			// internal constructor.
			this.component = chartComponent;
		}

        /// <summary>
        /// Constructor with initialization
        /// </summary>
        /// <param name="parent"></param>
        /// <param name="property"></param>
		internal SplineAppearance(ChartAppearance parent, string property) : base(parent, property)
		{
		}
		/// <summary>
		/// Gets or sets the line thickness for the spline.
		/// </summary>
		[LocalizedDescription("SR_0")]		
		[NotifyParentProperty(true)]
		public int Thickness
		{
			get
			{
				return lineThickness;
			}

			set
			{				
				ValidatePropertyInt("Thickness", value, 0, 100);
				lineThickness = value;
				// The setters here pass true as the first UpdateAll argument and also notify the
				// parent property.
				UpdateAll(true, true);
				UpdateParentProperty();
			}
		}


		/// <summary>
		/// Indicates if Thickness should be persisted.
		/// </summary>
		/// <returns>True if Thickness is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		protected bool ShouldSerializeThickness()
		{			
			return (lineThickness != 3);
		}

		/// <summary>
		/// Reset the Thickness.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public void ResetThickness()
		{			
			Thickness = 3;
		}

        /// <summary>
        /// Get or Set the line drawing style.
        /// </summary>
        [LocalizedDescription("SR_3")]
		[NotifyParentProperty(true)]
        public LineDrawStyle DrawStyle
        {
            get
            {
                return drawStyle;
            }

            set
            {
                drawStyle = value;
                UpdateAll(true, true);
                UpdateParentProperty();
            }
        }

		/// <summary>
		/// Indicates if LineDrawStyle should be persisted.
		/// </summary>
		/// <returns>True if LineDrawStyle is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		protected bool ShouldSerializeDrawStyle()
		{			
			return (DrawStyle != LineDrawStyle.Solid);
		}

		/// <summary>
		/// Reset the LineDrawStyle.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public void ResetDrawStyle()
		{			
			DrawStyle = LineDrawStyle.Solid;
		}
        
      
		/// <summary>
		/// Get or Set spline tension for dynamically calculated spline.
		/// </summary>
		[LocalizedDescription("SR_213")]
		[NotifyParentProperty(true)]
		public float SplineTension
		{
			get
			{
				return splineTension;
			}

			set
			{
				// The float is widened to double for the 0 to 0.5 check, and the check runs before
				// the field changes.
				ValidatePropertyDouble("SplineTension", value, 0.0, 0.5);	//tension can't be greater than 0.5
				splineTension = value;
				UpdateAll(true, true);
				UpdateParentProperty();
			}
		}

		/// <summary>
		/// Indicates if SplineTension should be persisted.
		/// </summary>
		/// <returns>True if SplineTension is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		protected bool ShouldSerializeSplineTension()
		{			
			return (splineTension != 0.3f);
		}

		/// <summary>
		/// Reset the spline tension.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public void ResetSplineTension()
		{			
			// This is a field write, so neither UpdateAll nor UpdateParentProperty runs for this
			// reset.
			splineTension=0.3f;
		}
		
		/// <summary>
		/// Indicates if SplineAppearance should be persisted.
		/// </summary>
		/// <returns>True if SplineAppearance is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public bool ShouldSerialize()
		{
			// True if any of the three settings differs from the literal its own check compares
			// against.
			return
				this.ShouldSerializeDrawStyle() ||
				this.ShouldSerializeThickness() ||
				this.ShouldSerializeSplineTension();
		}		
	}
}
