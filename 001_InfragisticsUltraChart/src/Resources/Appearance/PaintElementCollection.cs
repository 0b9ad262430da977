namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// Paint elements applied in turn to the items of a chart.
	/// </summary>
	public class PaintElementCollection : ChartCollectionBase
	{
		public PaintElementCollection(IChartComponent chartComponent) : base(chartComponent)
		{
		}

		public int Add(PaintElement item)
		{
			return this.AddItem(item);
		}

		public PaintElement this[int index]
		{
			get { return this.GetItem(index) as PaintElement; }
			set { this.SetItem(index, value); }
		}
	}
}
