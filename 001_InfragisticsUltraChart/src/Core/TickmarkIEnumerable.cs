using System;
using System.Collections;

namespace Infragistics.UltraChart.Core
{
	/// <summary>
	/// The tick values of an axis from a first value to a last one by an interval.
	/// </summary>
	public class TickmarkIEnumerable : IEnumerable
	{
		private double first;
		private double last;
		private double interval;

		public TickmarkIEnumerable(double first, double last, double interval)
		{
			this.first = first;
			this.last = last;
			this.interval = interval;
		}

		public IEnumerator GetEnumerator()
		{
			ArrayList ticks = new ArrayList();
			if (this.interval > 0)
			{
				// Ticks are computed from their index, so rounding errors do not add up.
				double start = Math.Ceiling(this.first / this.interval - 1e-9) * this.interval;
				for (int i = 0; start + i * this.interval <= this.last + this.interval * 1e-9; i++)
					ticks.Add(Math.Round(start + i * this.interval, 12));
			}
			return ticks.GetEnumerator();
		}
	}
}
