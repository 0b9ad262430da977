using System.Collections;

namespace Infragistics.UltraChart.Core.Primitives
{
	/// <summary>
	/// A layer that groups small values into an "others" item and keeps the points it grouped.
	/// </summary>
	public interface IPointsInOthers
	{
		IList PointsInOthers { get; }
	}
}
