/*
 * Exposes a DataView's rows and numeric columns as chart rows and columns, reading each cell from
 * the view by column name when it is asked for. The swap flag transposes the index mapping, so row
 * and column calls exchange items and series.
 */
using System;
using System.Collections;
using System.Data;
using Infragistics.UltraChart.Data;

namespace Infragistics.UltraChart.Core
{
	/// <summary>
	/// Shows a DataTable or DataView as chart data: each row is an item labelled by the first
	/// non-numeric column, each numeric column is a series of values. Swapping exchanges the two.
	/// </summary>
	internal class DataTableChartData : IChartData
	{
		private DataView view;
		private ArrayList valueColumns = new ArrayList();
		private DataColumn labelColumn;
		private bool swap;

		public DataTableChartData(DataView view, bool swapRowsAndColumns)
		{
			this.view = view;
			this.swap = swapRowsAndColumns;
			// Column order is kept, so a series index is its position among the numeric columns.
			// Only the first non-numeric column becomes the label column; any later ones are
			// ignored. For example, Year and Sales give label Year and series [Sales].
			foreach (DataColumn column in view.Table.Columns)
			{
				if (IsNumeric(column.DataType))
					this.valueColumns.Add(column);
				else if (this.labelColumn == null)
					this.labelColumn = column;
			}
		}

		private static bool IsNumeric(Type type)
		{
			// Boolean, Char, DateTime and String columns are not numeric and can only serve as the
			// label column.
			switch (Type.GetTypeCode(type))
			{
				case TypeCode.Byte: case TypeCode.SByte:
				case TypeCode.Int16: case TypeCode.UInt16:
				case TypeCode.Int32: case TypeCode.UInt32:
				case TypeCode.Int64: case TypeCode.UInt64:
				case TypeCode.Single: case TypeCode.Double: case TypeCode.Decimal:
					return true;
			}
			return false;
		}

		private int ItemCount
		{
			get { return this.view.Count; }
		}

		private string ItemLabel(int item)
		{
			// Without a label column, items are numbered from 1, so item 0 is labelled "1".
			if (this.labelColumn == null)
				return (item + 1).ToString();
			return Convert.ToString(this.view[item][this.labelColumn.ColumnName]);
		}

		private string SeriesLabel(int series)
		{
			return ((DataColumn)this.valueColumns[series]).ColumnName;
		}

		public int GetRowCount()
		{
			return this.swap ? this.valueColumns.Count : this.ItemCount;
		}

		public int GetColumnCount()
		{
			return this.swap ? this.ItemCount : this.valueColumns.Count;
		}

		public double GetValue(int row, int column)
		{
			// With swap, GetValue(0, 2) reads item 2 of series 0.
			int item = this.swap ? column : row;
			int series = this.swap ? row : column;
			object value = this.view[item][((DataColumn)this.valueColumns[series]).ColumnName];
			// Null values are drawn as zero.
			if (value == null || value == DBNull.Value)
				return 0.0;
			return Convert.ToDouble(value);
		}

		public object GetRowLabel(int row)
		{
			return this.swap ? this.SeriesLabel(row) : this.ItemLabel(row);
		}

		public object GetColumnLabel(int column)
		{
			return this.swap ? this.ItemLabel(column) : this.SeriesLabel(column);
		}

		public double GetDataMin()
		{
			double min = double.MaxValue;
			for (int r = 0; r < this.GetRowCount(); r++)
				for (int c = 0; c < this.GetColumnCount(); c++)
					min = Math.Min(min, this.GetValue(r, c));
			// With no rows or no value columns the sentinel is never replaced, so an empty table
			// reports 0 as its minimum (and maximum).
			return min == double.MaxValue ? 0.0 : min;
		}

		public double GetDataMax()
		{
			double max = double.MinValue;
			for (int r = 0; r < this.GetRowCount(); r++)
				for (int c = 0; c < this.GetColumnCount(); c++)
					max = Math.Max(max, this.GetValue(r, c));
			return max == double.MinValue ? 0.0 : max;
		}
	}
}
