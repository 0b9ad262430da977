using System.Web.UI;
using System.ComponentModel;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// StackChartAppearance class contains all types of appearance for Stacked chart type. It contains references of StackChartAppearance class.
	/// </summary>
	public class StackAppearance:ChartTypeAppearance
	{		
		/// <summary>
		/// Normal is the default, the same value used by ShouldSerializeStackStyle and
		/// ResetStackStyle.
		/// </summary>
		private StackStyle stackStyle = StackStyle.Normal;		
		
		/// <summary>
		/// Constructor. Creates a StackChartAppearance object.
		/// </summary>
		public StackAppearance()
		{
		}

		/// <summary>
		/// Constructor. Creates a StackChartAppearance object with component as its chart component.
		/// </summary>
		/// <param name="component">The model component.</param>
		public StackAppearance(IChartComponent component) : base(component)
		{
		}

		/// <summary>
		/// Get or Set the stack style of a chart.
		/// </summary>
		[System.ComponentModel.NotifyParentProperty(true)]		
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[PersistenceMode(PersistenceMode.Attribute)]
		public StackStyle StackStyle
		{
			get
			{
				return stackStyle;
			}

			set
			{
				stackStyle = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Indicates if StackStyle should be persisted.
		/// </summary>
		/// <returns>True if StackStyle is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		protected bool ShouldSerializeStackStyle()
		{			
			return (stackStyle != StackStyle.Normal);
		}

		/// <summary>
		/// Reset the StackStyle.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public void ResetStackStyle()
		{			
			// This writes the field directly, so no UpdateAll runs for this reset.
			stackStyle=StackStyle.Normal;
		}

		/// <summary>
		/// Indicates if StackAppearance should be persisted.
		/// </summary>
		/// <returns>True if StackAppearance is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public override bool ShouldSerialize()
		{			
			// StackStyle is the only setting this type checks, so it alone decides persistence.
			return ShouldSerializeStackStyle();
		}
	}
}
