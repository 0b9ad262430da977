/*
 * Shared default values for the appearances, held as static readonly fields and built once when
 * the class is first used. PointStyle and ScatterChartAppearance start with D_TextFont and compare
 * against it to decide whether to serialize. The legend margins seed MarginsAppearance objects
 * through its copying constructor.
 */
using System.Drawing;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// Default values shared by the appearances.
	/// </summary>
	public sealed class DefaultConstants
	{
		/// <summary>
		/// The private constructor means no instance can be created, so every member is reached
		/// through the class name.
		/// </summary>
		private DefaultConstants() {}

		/// <summary>
		/// This one Font object is shared by every appearance that defaults to it.
		/// </summary>
		public static readonly Font D_TextFont = new Font("Microsoft Sans Serif", 7.8f);

		public static readonly LineStyle D_AxisLineStyle = new LineStyle(LineCapStyle.NoAnchor, LineCapStyle.NoAnchor, LineDrawStyle.Solid);

		public static readonly Color D_CandleLineColor = Color.Black;
		public static readonly Color D_CandleNegativeRangeColor = Color.Red;
		public static readonly Color D_CandlePositiveRangeColor = Color.Green;
		public static readonly Color D_CandleVolumeBarColor = Color.Gray;

		/// <summary>
		/// Static field initializers run in textual order, so this line must stay below D_TextFont,
		/// or it would receive null.
		/// </summary>
		public static readonly LabelStyle D_GanttChartOwnersLabelStyle = new LabelStyle(D_TextFont, Color.Black, false, true, false, StringAlignment.Near, StringAlignment.Center, TextOrientation.Horizontal);

		public static readonly Color D_LegendBackgroundColor = Color.FloralWhite;
		public static readonly Color D_LegendBorderColor = Color.Navy;
		public static readonly Color D_LegendTextColor = Color.Black;
		public static readonly Font D_LegendTextFont = new Font("Microsoft Sans Serif", 7.8f);
		/// <summary>
		/// This uses the internal constructor, which takes left, right, top and bottom and has no
		/// parent to notify.
		/// </summary>
		public static readonly MarginsAppearance D_LegendMargins = new MarginsAppearance(5, 5, 5, 5);
	}
}
