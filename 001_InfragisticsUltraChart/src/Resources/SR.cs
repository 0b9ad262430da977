/*
 * Builds a lookup from string keys to English texts once and serves it through GetString. The
 * static constructor copies a flat array of alternating keys and texts into a shared Hashtable,
 * and after that the table is only read. LocalizedDescriptionAttribute and
 * LocalizedCategoryAttribute pass their keys through GetString, so a key missing from the table
 * shows up in the designer as the key text itself.
 */
using System;
using System.Collections;

namespace Infragistics.UltraChart.Resources
{
	/// <summary>
	/// The chart's string table: designer descriptions, categories and messages by key.
	/// </summary>
	public sealed class SR
	{
		/// <summary>
		/// The only constructor is private, so no instance can be made and the class is used only
		/// through its static members.
		/// </summary>
		private SR() {}

		/// <summary>
		/// Maps each key to its text; it is filled only by the static constructor and read only by
		/// GetString.
		/// </summary>
		private static readonly Hashtable strings = new Hashtable();

		/// <summary>
		/// Runs once, before the first access to any static member, so every call to GetString sees
		/// the full table.
		/// </summary>
		static SR()
		{
			// Entries sit in pairs: an even index holds a key and the next index holds its text,
			// so table[0] is "Message_4949" and table[1] is its message. A text containing {0} is
			// returned by GetString with the placeholder still in it; GetString does not fill it.
			string[] table = {
				// Messages and designer verbs
				"Message_4949", "The chart wizard could not be started: {0}",
				"UltraComponentDesignerVerbAbout", "About",
				"Verb_ChartWizard", "Chart Wizard...",
				"SR_18", "(Not visible)",
				"SR_1006", "A pie chart needs at least one row and one column of numeric data.",
				"SR_20062_57", "This chart needs at least one row and one column of data, and no value may be negative.",
				"Message_DataInvalid", "This chart needs at least one row and one numeric column of data.",
				// Categories
				"SR_1", "Appearance",
				"SR_330", "Data values",
				"SR_331", "Rows and columns",
				"SR_332", "Position",
				// Lines
				"SR_0", "Thickness of the lines in pixels.",
				"SR_2", "Cap style at the end of each line.",
				"SR_3", "Dash style of the lines.",
				"SR_4", "Whether the lines are drawn with anchor points at the data points.",
				"SR_7", "Cap style at the end of each line.",
				"SR_8", "Dash style of the lines.",
				"SR_103", "Thickness of the lines in pixels.",
				"SR_212", "How null values are plotted.",
				"SR_213", "Tension of the spline curve, from 0 (straight) to 0.5.",
				"SR_283", "Text annotations drawn on the chart.",
				"SR_1051", "Whether the area inside each line is filled.",
				// Candle chart
				"SR_46", "Color of candles whose close is above their open.",
				"SR_47", "Color of candles whose close is below their open.",
				"SR_48", "Color of the volume bars and wicks.",
				"SR_49", "Thickness of the wicks in pixels.",
				"SR_50", "Whether the volume bars are shown.",
				"SR_51", "Whether the high/low wicks are shown.",
				"SR_52", "Whether the open/close bodies are shown.",
				"SR_53", "Number of items skipped between drawn candles.",
				// Legend
				"SR_67", "Opacity of the fill, from 0 (transparent) to 255 (opaque).",
				"SR_84", "Whether the legend is shown.",
				"SR_85", "Side of the chart the legend is placed on.",
				"SR_86", "Percentage of the chart width or height reserved for the legend.",
				"SR_87", "Font of the legend text.",
				"SR_88", "Color of the legend text.",
				"SR_89", "Background color of the legend.",
				"SR_90", "Thickness of the legend border in pixels.",
				"SR_91", "Color of the legend border.",
				"SR_92", "Margins around the legend.",
				"SR_93", "Dash style of the legend border.",
				"SR_94", "Format of the legend labels; keywords such as <ITEM_LABEL> are replaced.",
				"SR_277", "Chart type whose data the legend shows.",
				"SR_20061_6", "Text shown when not every series fits in the legend.",
				// Scroll and scale
				"SR_241", "Width of the scrollbar in pixels.",
				"SR_242", "Height of the scrollbar in pixels.",
				"SR_243", "Whether the scrollbar is shown.",
				"SR_262", "Scroll position, from 0 to 1.",
				"SR_263", "Visible part of the axis, from 0 to 1.",
				// Skin
				"SR_268", "Whether the paint elements are applied per row instead of per column.",
				"SR_269", "Paint elements applied to the chart items in turn.",
				// Location
				"SR_333", "Which properties place the item.",
				"SR_334", "Horizontal data value of the location.",
				"SR_335", "Vertical data value of the location.",
				"SR_336", "Data row of the location.",
				"SR_337", "Data column of the location.",
				"SR_338", "Horizontal position in pixels or percent.",
				"SR_339", "Vertical position in pixels or percent.",
				// Gantt chart
				"SR_1039", "Columns of the data that hold the Gantt items.",
				"SR_1040", "Space between items in pixels.",
				"SR_1041", "Space between series in pixels.",
				"SR_1042", "Whether the completed percentage of each item is shown.",
				"SR_1043", "Fill of the completed part of each item.",
				"SR_1044", "Fill of the uncompleted part of each item.",
				"SR_1045", "Whether links between items are shown.",
				"SR_1046", "Line style of the links.",
				"SR_1047", "Color of the links.",
				"SR_1048", "Width of the links in pixels.",
				"SR_1049", "Whether the owners of the items are shown.",
				"SR_1050", "Style of the owner labels.",
				// Empty points
				"SR_1054", "Marker drawn for empty points.",
				"SR_1055", "Fill of the markers for empty points.",
				"SR_1056", "Line style used for empty points.",
				"SR_1057", "Fill used for empty points.",
				"SR_1058", "Whether the line style is applied to empty points.",
				"SR_1059", "Whether the fill is applied to empty points.",
				"SR_1060", "Whether markers are drawn for empty points.",
				"SR_1062", "Whether empty points are listed in the legend.",
				"SR_1081", "Text shown for empty points.",
				// Scatter line chart
				"Web_SR_15", "Settings of the scatter part of the chart.",
				"Win_SR_13", "Data of this part of the chart.",
				"Win_SR_17", "Settings of the line part of the chart.",
				// Control
				"SR_20053_4", "Series of data shown by the chart.",
				"SR_20053_5", "Layers, axes and legends of a composite chart.",
				"SR_20062_47", "Settings of the funnel chart.",
				"SR_20062_48", "Settings of the 3D funnel chart.",
				"SR_20062_49", "Settings of the pyramid chart.",
				"SR_20062_50", "Settings of the 3D pyramid chart.",
				"SR_20062_51", "Settings of the 3D cone chart.",
				"SR_20062_54", "Settings of the 3D point chart.",
				// Axis label layout
				"SR_20062_4", "What is done to axis labels that do not fit.",
				"SR_20062_5", "Layout behaviors applied in order to axis labels that do not fit.",
				"SR_20062_6", "Padding around wrapped axis labels in pixels.",
				// Funnels, pyramids and cones
				"SR_20062_25", "Order in which the items are stacked.",
				"SR_20062_26", "Which dimension the values set.",
				"SR_20062_27", "Smallest radius, in percent of the chart.",
				"SR_20062_28", "Largest radius, in percent of the chart.",
				"SR_20062_29", "Whether the funnel is drawn flat.",
				"SR_20062_30", "Space between the items.",
				"SR_20062_31", "Percentage of the total at or under which items are grouped into Others.",
				"SR_20062_32", "Label of the grouped Others item.",
				"SR_20062_33", "Dash style of the label borders.",
				"SR_20062_34", "Thickness of the label borders in pixels.",
				"SR_20062_35", "Whether the labels are shown.",
				"SR_20062_36", "Format of the labels; keywords such as <DATA_VALUE> are replaced.",
				"SR_20062_37", "Color of the leader lines.",
				"SR_20062_38", "Cap style at the end of the leader lines.",
				"SR_20062_39", "Dash style of the leader lines.",
				"SR_20062_40", "Whether leader lines are drawn.",
				"SR_20062_41", "Text annotations drawn on the chart.",
				"SR_20062_42", "Side the labels are placed on.",
				"SR_20062_43", "Thickness of the leader lines in pixels.",
				"SR_20062_44", "Line style of the leader lines.",
				"SR_20062_45", "Style of the labels.",
				"SR_20062_46", "Color of the label text.",
				"SR_20062_52", "Fill color of the labels.",
				"SR_20062_55", "Horizontal alignment of the labels.",
				"SR_20062_56", "Vertical alignment of the labels.",
				"SR_20062_58", "Color of the label borders."
			};

			// Steps two at a time over the pairs, so the array must have an even length. With an
			// odd length, the last key's i + 1 would index past the end and throw
			// IndexOutOfRangeException. A static constructor reports that as
			// TypeInitializationException on every later use of SR.
			for (int i = 0; i < table.Length; i += 2)
			{
				// The indexer set replaces any earlier text under the same key, where
				// Hashtable.Add would throw. If a key appeared twice, the later pair would win.
				strings[table[i]] = table[i + 1];
			}
		}

		/// <summary>
		/// Returns the string stored under the key, or the key itself when there is none.
		/// </summary>
		public static string GetString(string key)
		{
			// Hashtable's indexer returns null for a key it does not hold, and the as cast also
			// gives null for a value that is not a string; a null key throws
			// ArgumentNullException.
			string value = strings[key] as string;
			// Falls back to the key itself. GetString("SR_1") returns "Appearance", while a key
			// absent from the table, such as "SR_5", comes back unchanged as "SR_5" rather than
			// null.
			return value != null ? value : key;
		}
	}
}
