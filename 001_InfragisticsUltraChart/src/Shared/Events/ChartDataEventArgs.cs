/*
 * Passes the data item behind a chart primitive to event handlers. The constructor stores all
 * seven values, and the properties only read them back, so the fields cannot be reassigned after
 * creation.
 */
using System;
using Infragistics.UltraChart.Core.Primitives;

namespace Infragistics.UltraChart.Shared.Events
{
	/// <summary>
	/// The data item behind a primitive: its row, column, value and labels.
	/// </summary>
	public class ChartDataEventArgs : EventArgs
	{
		private Primitive primitive;
		private int dataRow;
		private int dataColumn;
		private double dataValue;
		private string rowLabel;
		private string columnLabel;
		private string layerID;

		/// <summary>
		/// No value is checked: a null primitive or label, or a row or column outside the data, is
		/// stored as given and reaches handlers that way.
		/// </summary>
		public ChartDataEventArgs(Primitive primitive, int dataRow, int dataColumn, double dataValue, string rowLabel, string columnLabel, string layerID)
		{
			this.primitive = primitive;
			this.dataRow = dataRow;
			this.dataColumn = dataColumn;
			this.dataValue = dataValue;
			this.rowLabel = rowLabel;
			this.columnLabel = columnLabel;
			this.layerID = layerID;
		}

		public Primitive Primitive
		{
			get { return this.primitive; }
		}

		public int DataRow
		{
			get { return this.dataRow; }
		}

		public int DataColumn
		{
			get { return this.dataColumn; }
		}

		public double DataValue
		{
			get { return this.dataValue; }
		}

		public string RowLabel
		{
			get { return this.rowLabel; }
		}

		public string ColumnLabel
		{
			get { return this.columnLabel; }
		}

		/// <summary>
		/// Key of the layer that drew the item.
		/// </summary>
		public string LayerID
		{
			get { return this.layerID; }
		}
	}
}
