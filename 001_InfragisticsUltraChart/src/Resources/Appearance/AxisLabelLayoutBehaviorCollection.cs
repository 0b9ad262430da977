using System;
using System.ComponentModel;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// Layout behaviors tried in turn on axis labels that do not fit.
	/// </summary>
	public class AxisLabelLayoutBehaviorCollection : ChartCollectionBase
	{
		public AxisLabelLayoutBehaviorCollection() : this(null)
		{
		}

		public AxisLabelLayoutBehaviorCollection(IChartComponent chartComponent) : base(chartComponent)
		{
		}

		public int Add(AxisLabelLayoutBehavior item)
		{
			return this.AddItem(item);
		}

		public AxisLabelLayoutBehavior this[int index]
		{
			get { return this.GetItem(index) as AxisLabelLayoutBehavior; }
			set { this.SetItem(index, value); }
		}
	}

	/// <summary>
	/// One layout behavior and its place in the order they are tried in.
	/// </summary>
	public class AxisLabelLayoutBehavior : ChartAppearance, ICloneable
	{
		private AxisLabelLayoutBehaviors behavior = AxisLabelLayoutBehaviors.None;
		private int order = 0;

		public AxisLabelLayoutBehavior()
		{
		}

		[DefaultValue(AxisLabelLayoutBehaviors.None)]
		[NotifyParentProperty(true)]
		public AxisLabelLayoutBehaviors Behavior
		{
			get { return this.behavior; }
			set
			{
				this.behavior = value;
				this.UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Place in the order the behaviors are tried in; lower goes first.
		/// </summary>
		[DefaultValue(0)]
		[NotifyParentProperty(true)]
		public int Order
		{
			get { return this.order; }
			set
			{
				this.order = value;
				this.UpdateAll(false, true);
			}
		}

		object ICloneable.Clone()
		{
			return this.MemberwiseClone();
		}
	}
}
