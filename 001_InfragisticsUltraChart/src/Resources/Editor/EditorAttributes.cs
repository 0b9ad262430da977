using System;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Resources.Editor
{
	/// <summary>
	/// Whether the property is shown when the chart is edited as a composite chart.
	/// </summary>
	[AttributeUsage(AttributeTargets.Property)]
	public sealed class CompositeChartBrowsableAttribute : Attribute
	{
		private bool browsable;

		public CompositeChartBrowsableAttribute(bool browsable)
		{
			this.browsable = browsable;
		}

		public bool Browsable
		{
			get { return this.browsable; }
		}
	}

	/// <summary>
	/// The location types for which a location property applies.
	/// </summary>
	[AttributeUsage(AttributeTargets.Property)]
	public sealed class BrowsableForLocationTypeAttribute : Attribute
	{
		private LocationType locationType;

		public BrowsableForLocationTypeAttribute(LocationType locationType)
		{
			this.locationType = locationType;
		}

		public LocationType LocationType
		{
			get { return this.locationType; }
		}
	}
}
