/*
 * Holds the six axis settings of one chart, each created with the same chart component so that a
 * change on any axis invalidates that chart. The axes are read-only: the designer writes their
 * contents rather than assigning new objects. SetComponent moves all six along with this
 * appearance when it is attached to another chart.
 */
using System.ComponentModel;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// The axes of a chart: X and Y, the opposite X2 and Y2, and Z and Z2 of 3D charts.
	/// </summary>
	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class AxisAppearance : ChartAppearance
	{
		private AxisItem x;
		private AxisItem x2;
		private AxisItem y;
		private AxisItem y2;
		private AxisItem z;
		private AxisItem z2;

		public AxisAppearance(IChartComponent component) : base(component)
		{
			this.x = new AxisItem(component);
			this.x2 = new AxisItem(component);
			this.y = new AxisItem(component);
			this.y2 = new AxisItem(component);
			this.z = new AxisItem(component);
			this.z2 = new AxisItem(component);
		}

		/// <summary>
		/// Content makes the designer write this axis's own settings into the generated code; with
		/// no setter, the six instances live as long as this appearance.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public AxisItem X
		{
			get { return this.x; }
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public AxisItem X2
		{
			get { return this.x2; }
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public AxisItem Y
		{
			get { return this.y; }
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public AxisItem Y2
		{
			get { return this.y2; }
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public AxisItem Z
		{
			get { return this.z; }
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public AxisItem Z2
		{
			get { return this.z2; }
		}

		/// <summary>
		/// The base call sets this appearance's own component first, then each axis is reattached;
		/// an axis left out here would keep invalidating the previous chart.
		/// </summary>
		public override void SetComponent(IChartComponent chartComponent)
		{
			base.SetComponent(chartComponent);
			this.x.SetComponent(chartComponent);
			this.x2.SetComponent(chartComponent);
			this.y.SetComponent(chartComponent);
			this.y2.SetComponent(chartComponent);
			this.z.SetComponent(chartComponent);
			this.z2.SetComponent(chartComponent);
		}
	}
}
