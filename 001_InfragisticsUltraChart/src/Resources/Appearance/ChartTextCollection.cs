using System;
using System.ComponentModel;
using System.Drawing;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// Text annotations of a chart.
	/// </summary>
	public class ChartTextCollection : ChartCollectionBase
	{
		/// <summary>
		/// The appearance that owns the collection.
		/// </summary>
		public ChartAppearance cApp;

		public ChartTextCollection() : this((IChartComponent)null)
		{
		}

		public ChartTextCollection(IChartComponent chartComponent) : base(chartComponent)
		{
		}

		public ChartTextCollection(ChartAppearance owner) : base(owner.ChartComponent)
		{
			this.cApp = owner;
		}

		/// <summary>
		/// A collection without a component of its own reports changes through its owner.
		/// </summary>
		protected internal override void UpdateAll(bool relayout, bool repaint)
		{
			if (this.component == null && this.cApp != null)
			{
				this.cApp.UpdateAll(relayout, repaint);
			}
			else
			{
				base.UpdateAll(relayout, repaint);
			}
		}

		public int Add(ChartTextAppearance item)
		{
			return this.AddItem(item);
		}

		public ChartTextAppearance this[int index]
		{
			get { return this.GetItem(index) as ChartTextAppearance; }
			set { this.SetItem(index, value); }
		}
	}

	/// <summary>
	/// A text drawn at the data item of a row and column.
	/// </summary>
	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class ChartTextAppearance : ChartAppearance, ICloneable
	{
		private int row = 0;
		private int column = 0;
		private string itemFormatString = "<DATA_VALUE:00.##>";
		private Color fontColor = Color.Black;
		private bool visible = true;

		public ChartTextAppearance()
		{
		}

		[DefaultValue(0)]
		[NotifyParentProperty(true)]
		public int Row
		{
			get { return this.row; }
			set
			{
				this.row = value;
				this.UpdateAll(false, true);
			}
		}

		[DefaultValue(0)]
		[NotifyParentProperty(true)]
		public int Column
		{
			get { return this.column; }
			set
			{
				this.column = value;
				this.UpdateAll(false, true);
			}
		}

		/// <summary>
		/// The text; keywords such as &lt;DATA_VALUE&gt; are replaced.
		/// </summary>
		[DefaultValue("<DATA_VALUE:00.##>")]
		[NotifyParentProperty(true)]
		public string ItemFormatString
		{
			get { return this.itemFormatString; }
			set
			{
				this.itemFormatString = value;
				this.UpdateAll(false, true);
			}
		}

		[DefaultValue(typeof(Color), "Black")]
		[NotifyParentProperty(true)]
		public Color FontColor
		{
			get { return this.fontColor; }
			set
			{
				this.fontColor = value;
				this.UpdateAll(false, true);
			}
		}

		[DefaultValue(true)]
		[NotifyParentProperty(true)]
		public bool Visible
		{
			get { return this.visible; }
			set
			{
				this.visible = value;
				this.UpdateAll(false, true);
			}
		}

		object ICloneable.Clone()
		{
			return this.MemberwiseClone();
		}
	}
}
