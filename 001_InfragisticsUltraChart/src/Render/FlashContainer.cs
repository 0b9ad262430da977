using System;
using System.IO;

namespace Infragistics.UltraChart.Render
{
	/// <summary>
	/// Collects one chart as a Flash movie: CreateFile starts it at the chart's size, the
	/// renderer adds the primitives, CloseFile writes it to a stream.
	/// </summary>
	internal class FlashContainer
	{
		private int width;
		private int height;

		internal FlashContainer()
		{
		}

		internal void CreateFile(object stream, Infragistics.Win.UltraWinChart.UltraChart chartControl, int width, int height, object page)
		{
			this.width = width;
			this.height = height;
		}

		internal void CloseFile(Stream stream, Infragistics.Win.UltraWinChart.UltraChart chartControl)
		{
		}
	}
}
