using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Shared.Styles;
using System.Drawing.Design;
using System.Web.UI;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// Radar Chart Appearance class contains all types of appearance for Radar chart type. It contains references of RadarChartAppearance class.
	/// </summary>
	public partial class RadarChartAppearance:ChartTypeAppearance
	{		
		//Variables used in this class
		private int lineThickness=1;
		/// <summary>
		/// Defaults here must match the literals in the ShouldSerialize and Reset methods below,
		/// because a designer persists a property only when its value differs from those literals.
		/// </summary>
		private LineDrawStyle drawStyle=LineDrawStyle.Solid;
		private bool colorFill = false;
		private LineCapStyle endStyle = LineCapStyle.NoAnchor;
		private bool midPointAnchors = true;
		private float splineTension	= 0.3f;
		private NullHandling _nullHandling = NullHandling.Zero;

		/// <summary>
		/// Constructor.Creates a RadarChartAppearance object.
		/// </summary>
		public RadarChartAppearance()
		{
		}

		/// <summary>
		/// Constructor. Creates a RadarChartAppearance object with component as its chart component.
		/// </summary>
		/// <param name="component">The model component.</param>
		public RadarChartAppearance(IChartComponent component) : base(component)
		{
		}

		/// <summary>
		/// Get or Set the line end cap style of the Radar Chart.
		/// </summary>
		[System.ComponentModel.NotifyParentProperty(true)]
		[LocalizedDescription("SR_7")]
		[Editor("Infragistics.UltraChart.Resources.Editor.LineCapStyleEditor, Infragistics.Win.UltraChart.v6.2.Design, Version=6.2.20062.34, Culture=neutral, PublicKeyToken=7dd5c3163f2cd0cb", typeof(UITypeEditor))]
		public LineCapStyle LineEndCapStyle
		{
			get
			{
				return endStyle;
			}
			set
			{
				// Each setter stores the value first and then calls UpdateAll, so the refresh sees
				// the new value.
				endStyle = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Indicates if Radar LineEndCapStyle should be persisted.
		/// </summary>
		/// <returns>True if LineEndCapStyle is not the default value; false otherwise.</returns>
		[EditorBrowsable(EditorBrowsableState.Never)]
		protected bool ShouldSerializeLineEndCapStyle()
		{
			// NoAnchor is the default, the same value used by the field initializer and
			// ResetLineEndCapStyle.
			return (endStyle != LineCapStyle.NoAnchor);
		}

		/// <summary>
		/// Reset the LineEndCapStyle.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public void ResetLineEndCapStyle()
		{
			// This writes the field, not the property, so no UpdateAll runs for this reset.
			endStyle = LineCapStyle.NoAnchor;
		}

		/// <summary>
		/// Get or Set the midpoint anchors of the Radar Chart.
		/// </summary>
		[System.ComponentModel.NotifyParentProperty(true)]
		[LocalizedDescription("SR_4")]
		public bool MidPointAnchors
		{
			get
			{
				return midPointAnchors;
			}

			set
			{
				midPointAnchors = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Indicates if Radar MidPointAnchors should be persisted.
		/// </summary>
		/// <returns>True if MidPointAnchors is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		protected bool ShouldSerializeMidPointAnchors()
		{
			// Persisted only when anchors are turned off, since true is the default.
			bool TRUE = true;
			return midPointAnchors != TRUE;
		}

		/// <summary>
		/// Reset the MidPointAnchors.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public void ResetMidPointAnchors()
		{
			// This goes through the property, so unlike the field-only resets here, it refreshes
			// the chart.
			MidPointAnchors = true;
		}

		/// <summary>
		/// Get or Set the line draw of the Radar Chart.
		/// </summary>
		[LocalizedDescription("SR_8")]
		[Editor("Infragistics.UltraChart.Resources.Editor.LineStyleEditor, Infragistics.Win.UltraChart.v6.2.Design, Version=6.2.20062.34, Culture=neutral, PublicKeyToken=7dd5c3163f2cd0cb", typeof(UITypeEditor))]
		[System.ComponentModel.NotifyParentProperty(true)]
		public LineDrawStyle LineDrawStyle
		{
			get
			{
				return drawStyle;
			}

			set
			{
				drawStyle = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Indicates if Radar LineDrawStyle should be persisted.
		/// </summary>
		/// <returns>True if LineDrawStyle is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		protected bool ShouldSerializeLineDrawStyle()
		{
			return (drawStyle != LineDrawStyle.Solid);
		}

		/// <summary>
		/// Reset the LineDrawStyle.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public void ResetLineDrawStyle()
		{
			LineDrawStyle = DefaultConstants.D_AxisLineStyle.DrawStyle;
		}

		/// <summary>
		/// Get or Set the linethickness of the Radar Chart.
		/// </summary>
		[LocalizedDescription("SR_103")]
		[System.ComponentModel.NotifyParentProperty(true)]
		[Editor("Infragistics.UltraChart.Resources.Editor.LineThicknessEditor, Infragistics.Win.UltraChart.v6.2.Design, Version=6.2.20062.34, Culture=neutral, PublicKeyToken=7dd5c3163f2cd0cb", typeof(UITypeEditor))]
		public int LineThickness
		{
			get
			{
				return lineThickness;
			}

			set
			{
				// The allowed range is 0 to 100, and the check runs before the field is written.
				ValidatePropertyInt("LineThickness", value, 0, 100);
				lineThickness = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Indicates if Radar LineThickness should be persisted.
		/// </summary>
		/// <returns>True if LineThickness is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		protected bool ShouldSerializeLineThickness()
		{			
			return (lineThickness != 1);
		}

		/// <summary>
		/// Reset the LineThickness.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public void ResetLineThickness()
		{			
			// This is a field write, so the chart is not refreshed by this reset.
			lineThickness=1;
		}

		/// <summary>
		/// Get or Set the spline tension for dynamically calculated spline.
		/// </summary>
		[LocalizedDescription("SR_213")]
		[System.ComponentModel.NotifyParentProperty(true)]
		public float SplineTension
		{
			get
			{
				return splineTension;
			}

			set
			{
				// The check is done in double. For example, 0.3f widens to about 0.30000001, which
				// is still inside 0 to 0.5.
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
			// This is an exact float comparison with 0.3f, so a value set from the same float
			// literal counts as the default and is not persisted.
			return (splineTension != 0.3f);
		}

		/// <summary>
		/// Reset the spline tension.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public void ResetSplineTension()
		{			
			splineTension=0.3f;
		}

		/// <summary>
		/// Get or Set the value of ColorFill of the Radar Chart.
		/// </summary>
		[System.ComponentModel.NotifyParentProperty(true)]
		[LocalizedDescription("SR_1051")]
		public bool ColorFill
		{
			get
			{
				return colorFill;
			}

			set
			{
				colorFill = value;
				UpdateAll(false, true);							
			}
		}

		/// <summary>
		/// Reset the ColorFill.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public void ResetColorFill()
		{			
			colorFill = false;
		}

		/// <summary>
		/// Indicates if RadarChartAppearance should be persisted.
		/// </summary>
		/// <returns>True if RadarChartAppearance is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public override bool ShouldSerialize()
		{
			// The appearance is persisted as a whole if any single setting differs from its
			// default. The order only changes which checks are skipped.
			return
				this.ShouldSerializeColorFill()		||
				this.ShouldSerializeLineDrawStyle()	||
				this.ShouldSerializeLineEndCapStyle()	||
				this.ShouldSerializeLineThickness() ||
				this.ShouldSerializeMidPointAnchors() ||
				this.ShouldSerializeNullHandling() ||
				this.ShouldSerializeSplineTension();
		}

		/// <summary>
		/// Specifies how to treat Null values. Currently not supported for Line
		/// </summary> 
		/// <remarks>
		/// <seealso cref="NullHandling"/>
		/// <seealso cref="UltraChart.DataBindings"/>
		/// </remarks>
		[NotifyParentProperty(true)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[PersistenceMode(PersistenceMode.Attribute)]
		public NullHandling NullHandling
		{
			get
			{
				return _nullHandling;
			}
			set
			{
				// Only the field is written here, and no UpdateAll call follows.
				_nullHandling = value;
			}
		}
		/// <summary>
		/// Indicates if Radar NullHandling should be persisted.
		/// </summary>
		/// <returns>True if NullHandling is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		protected bool ShouldSerializeNullHandling()
		{
			// Zero is the default, the same value used by the field initializer and
			// ResetNullHandling.
			return (NullHandling != NullHandling.Zero);
		}
		/// <summary>
		/// Reset NullHandling
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public void ResetNullHandling()
		{
			NullHandling = NullHandling.Zero;
		}

	}
}
