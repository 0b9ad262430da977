using System;
using Infragistics.UltraChart.Core.Primitives;

namespace Infragistics.UltraChart.Shared.Events
{
	/// <summary>
	/// Handles the drawing of one primitive.
	/// </summary>
	public delegate void ChartDrawItemEventHandler(object sender, ChartDrawItemEventArgs e);

	/// <summary>
	/// The primitive about to be drawn; a handler may change it or put another in its place.
	/// </summary>
	public class ChartDrawItemEventArgs : EventArgs
	{
		private Primitive primitive;

		public ChartDrawItemEventArgs(Primitive primitive)
		{
			this.primitive = primitive;
		}

		public Primitive Primitive
		{
			get { return this.primitive; }
			set { this.primitive = value; }
		}
	}
}
