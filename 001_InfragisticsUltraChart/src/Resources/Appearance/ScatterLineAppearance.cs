using System.ComponentModel;
using System.ComponentModel.Design;
using System.Web.UI;
using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// ScatterLineAppearance class contains all types of appearance for ScatterLine chart type. It contains references of ScatterChartAppearance, LineChartAppearance and DataAppearance classes.
	/// </summary>
	public class ScatterLineAppearance : ChartTypeAppearance
	{
		// Variables used in this class
		private ScatterChartAppearance scatterAppearance;
		/// <summary>
		/// The constructor always fills all four fields, and every setter swaps null for a new
		/// default, so the ShouldSerialize calls below need no null checks.
		/// </summary>
		private LineChartAppearance lineAppearance;
		private DataAppearance dataAppearanceScatter;
		private DataAppearance dataAppearanceLine;

		/// <summary>
		///  Constructor.Creates a ScatterLineAppearance object.
		/// </summary>
		public ScatterLineAppearance() : this(null)
		{
		}

		/// <summary>
		/// Constructor.Creates a ScatterLineAppearance object with component as its chart component.
		/// </summary>
		/// <param name="component">The model component.</param>
		public ScatterLineAppearance(IChartComponent component) : base(component)
		{
			// With the parameterless constructor, component is null and all four parts are built
			// with it. SetComponent attaches them later.
			scatterAppearance		= new ScatterChartAppearance(component);
			lineAppearance			= new LineChartAppearance(component);
			dataAppearanceScatter	= new DataAppearance(component);
			dataAppearanceLine		= new DataAppearance(component);
		}

		/// <summary>
		/// Get or Set the appearance of the LineChart from the ScatterLineChart.
		/// </summary>
		[System.ComponentModel.NotifyParentProperty(true)]
		[System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[System.ComponentModel.TypeConverter(typeof(System.ComponentModel.ExpandableObjectConverter))]
		[LocalizedDescription("Win_SR_17")]
		[LocalizedCategory("SR_1")]
		[PersistenceMode(PersistenceMode.InnerProperty)]
		public LineChartAppearance Line
		{

			get
			{
				return lineAppearance;
			}
			set
			{
				// Null is replaced by a default instance, so assigning null acts as a reset.
				if (value == null)
					value = new LineChartAppearance(component);

				lineAppearance = value;
				// The incoming object is pointed at this appearance's component, whatever it was
				// attached to before.
				lineAppearance.SetComponent(component);
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Indicates if Line should be persisted.
		/// </summary>
		/// <returns>True if Line is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		protected bool ShouldSerializeLine()
		{
			return lineAppearance.ShouldSerialize();
		}

		/// <summary>
		/// Reset the Line.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public void ResetLine()
		{
			// This resets the line settings in place, so references already held to Line stay
			// valid.
			lineAppearance.ResetDrawStyle();
			lineAppearance.ResetEndStyle();
			lineAppearance.ResetMidPointAnchors();
			lineAppearance.ResetNullHandling();
			lineAppearance.ResetStartStyle();
			lineAppearance.ResetThickness();
		}

		/// <summary>
		/// Get or Set the scatter chart appearance from the ScatterLine chart type.
		/// </summary>
		[System.ComponentModel.NotifyParentProperty(true)]
		[LocalizedDescription("Web_SR_15")]
		[LocalizedCategory("SR_1")]
		[System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[System.ComponentModel.TypeConverter(typeof(System.ComponentModel.ExpandableObjectConverter))]
		[PersistenceMode(PersistenceMode.InnerProperty)]
		public ScatterChartAppearance Scatter
		{
			get
			{
				return scatterAppearance;
			}
			set
			{
				if (value == null)
					value = new ScatterChartAppearance(component);
				
				scatterAppearance = value;
				scatterAppearance.SetComponent(component);
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Indicates if Scatter should be persisted.
		/// </summary>
		/// <returns>True if Scatter is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		protected bool ShouldSerializeScatter()
		{
			return scatterAppearance.ShouldSerialize();
		}

		/// <summary>
		/// Reset the Scatter.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public void ResetScatter()
		{
			// This resets the scatter settings in place, keeping the same instance.
			scatterAppearance.ResetCharacter();
			scatterAppearance.ResetCharacterFont();
			scatterAppearance.ResetColumnX();
			scatterAppearance.ResetColumnY();
			scatterAppearance.ResetConnectWithLines();
			scatterAppearance.ResetGroupByColumn();
			scatterAppearance.ResetIcon();			
			scatterAppearance.ResetIconSize();
			scatterAppearance.ResetUseGroupByColumn();
		}

		/// <summary>
		/// Get or Set the data appearance of the Scatter Chart from ScatterLine chart type.
		/// </summary>
		[LocalizedDescription("Win_SR_13")]
		[LocalizedCategory("SR_1")]
		[System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[System.ComponentModel.TypeConverter(typeof(System.ComponentModel.ExpandableObjectConverter))]
		[System.ComponentModel.NotifyParentProperty(true)]
		[PersistenceMode(PersistenceMode.InnerProperty)]
		public DataAppearance ScatterData
		{
			get
			{
				return dataAppearanceScatter;
			}

			set
			{
				if (value == null)
					value = new DataAppearance(component);
					
				dataAppearanceScatter = value;
				dataAppearanceScatter.SetComponent(component);
				// Marked dirty after it is attached to the component and before UpdateAll runs.
				dataAppearanceScatter.SetDirty(true);
				UpdateAll(false, true);
					
			}

		}

		/// <summary>
		/// Indicates if ScatterData should be persisted.
		/// </summary>
		/// <returns>True if ScatterData is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]					
		protected bool ShouldSerializeScatterData()
		{						
			return dataAppearanceScatter.ShouldSerialize();
		}

		/// <summary>
		/// Reset the ScatterData.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]									
		public void ResetScatterData()
		{						
			// This relies on the setter's null handling and installs a new DataAppearance. Earlier
			// references to ScatterData no longer see later changes.
			ScatterData = null;
		}

		/// <summary>
		/// Get or Set the data appearance of the Line Chart from ScatterLine chart type.
		/// </summary>
		[LocalizedDescription("Win_SR_13")]
		[LocalizedCategory("SR_1")]
		[System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[System.ComponentModel.TypeConverter(typeof(System.ComponentModel.ExpandableObjectConverter))]
		[System.ComponentModel.NotifyParentProperty(true)]
		[PersistenceMode(PersistenceMode.InnerProperty)]
		public DataAppearance LineData
		{
			get
			{
				return dataAppearanceLine;
			}

			set
			{
				if (value == null)
					value = new DataAppearance(component);
					
				dataAppearanceLine = value;
				dataAppearanceLine.SetComponent(component);
				dataAppearanceLine.SetDirty(true);
				UpdateAll(false, true);
					
			}

		}

		/// <summary>
		/// Indicates if LineData should be persisted.
		/// </summary>
		/// <returns>True if LineData is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]					
		protected bool ShouldSerializeLineData()
		{						
			return dataAppearanceLine.ShouldSerialize();
		}

		/// <summary>
		/// Reset the LineData.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]									
		public void ResetLineData()
		{						
			// Like ResetScatterData, this replaces the instance instead of resetting it.
			LineData = null;
		}

		/// <summary>
		/// Sets the chart component of this Appearance object.
		/// </summary>
		/// <param name="chartComponent">The chart component.</param>
		public override void SetComponent(IChartComponent chartComponent)
		{
			// The base goes first, then each part through its getter. The getters never return
			// null, so every part follows the new component.
			base.SetComponent(chartComponent);
			Line.SetComponent(chartComponent);
			LineData.SetComponent(chartComponent);
			Scatter.SetComponent(chartComponent);
			ScatterData.SetComponent(chartComponent);
		}

		/// <summary>
		/// Indicates if ScatterLineChartAppearance should be persisted.
		/// </summary>
		/// <returns>True if ScatterLineChartAppearance is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public override bool ShouldSerialize()
		{
			// The result combines only the four parts' checks.
			return scatterAppearance.ShouldSerialize()		||
				lineAppearance.ShouldSerialize()			||
				dataAppearanceScatter.ShouldSerialize()		||
				dataAppearanceLine.ShouldSerialize();
		}
	}
}
