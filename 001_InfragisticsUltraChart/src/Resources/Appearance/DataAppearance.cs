using System.ComponentModel;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// Where the chart's data comes from and how its range is taken.
	/// </summary>
	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class DataAppearance : ChartAppearance
	{
		private object dataSource = null;
		private bool useMinMax = false;
		private bool zeroAligned = false;
		private bool swapRowsAndColumns = false;

		public DataAppearance(IChartComponent component) : base(component)
		{
		}

		/// <summary>
		/// The data shown: a DataTable, DataView, DataSet or chart data.
		/// </summary>
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public object DataSource
		{
			get { return this.dataSource; }
			set
			{
				this.dataSource = value;
				this.SetDirty(true);
			}
		}

		/// <summary>
		/// Whether the value axis runs from the data's minimum to its maximum instead of from
		/// zero.
		/// </summary>
		[DefaultValue(false)]
		[NotifyParentProperty(true)]
		public bool UseMinMax
		{
			get { return this.useMinMax; }
			set
			{
				this.useMinMax = value;
				this.UpdateAll(true, true);
			}
		}

		/// <summary>
		/// Whether the value axis always includes zero.
		/// </summary>
		[DefaultValue(false)]
		[NotifyParentProperty(true)]
		public bool ZeroAligned
		{
			get { return this.zeroAligned; }
			set
			{
				this.zeroAligned = value;
				this.UpdateAll(true, true);
			}
		}

		/// <summary>
		/// Whether the rows of the data source are shown as columns and the columns as rows.
		/// </summary>
		[DefaultValue(false)]
		[NotifyParentProperty(true)]
		public bool SwapRowsAndColumns
		{
			get { return this.swapRowsAndColumns; }
			set
			{
				this.swapRowsAndColumns = value;
				this.SetDirty(true);
			}
		}

		/// <summary>
		/// Reads the data source again on the next draw.
		/// </summary>
		public void DataBind()
		{
			this.SetDirty(true);
		}

		/// <summary>
		/// Marks the data as changed, so the chart binds it again and lays itself out anew.
		/// </summary>
		public void SetDirty(bool dirty)
		{
			if (dirty)
			{
				this.UpdateAll(true, true);
			}
		}

		/// <summary>
		/// Returns whether any setting differs from its default.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public bool ShouldSerialize()
		{
			return this.useMinMax || this.zeroAligned || this.swapRowsAndColumns;
		}
	}
}
