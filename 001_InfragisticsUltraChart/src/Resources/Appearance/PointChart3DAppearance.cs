/*
 * Holds the marker icon and icon size for the points of a 3D point chart. Each setter stores the
 * value and calls UpdateAll(false, true). ShouldSerialize compares the fields with Circle and
 * Medium, the same values the DefaultValue attributes state. Reset assigns through the properties,
 * so it triggers two updates.
 */
using System.ComponentModel;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// Settings of a 3D point chart: the marker of each point.
	/// </summary>
	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class PointChart3DAppearance : ChartTypeAppearance
	{
		private PointIcon icon = PointIcon.Circle;
		private SymbolIconSize iconSize = SymbolIconSize.Medium;

		public PointChart3DAppearance(IChartComponent component) : base(component)
		{
		}

		[DefaultValue(PointIcon.Circle)]
		[NotifyParentProperty(true)]
		public PointIcon Icon
		{
			get { return this.icon; }
			set
			{
				this.icon = value;
				this.UpdateAll(false, true);
			}
		}

		[DefaultValue(SymbolIconSize.Medium)]
		[NotifyParentProperty(true)]
		public SymbolIconSize IconSize
		{
			get { return this.iconSize; }
			set
			{
				this.iconSize = value;
				this.UpdateAll(false, true);
			}
		}

		[EditorBrowsable(EditorBrowsableState.Never)]
		public override bool ShouldSerialize()
		{
			// Example: with Icon changed and IconSize left at Medium, the first test is true and
			// the method returns true.
			return this.icon != PointIcon.Circle || this.iconSize != SymbolIconSize.Medium;
		}

		[EditorBrowsable(EditorBrowsableState.Never)]
		public void Reset()
		{
			// These assignments go through the setters rather than the fields, so each one raises
			// its own UpdateAll.
			this.Icon = PointIcon.Circle;
			this.IconSize = SymbolIconSize.Medium;
		}
	}
}
