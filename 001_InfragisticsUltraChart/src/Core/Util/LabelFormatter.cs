using System;
using System.Collections;
using System.Globalization;
using System.Text.RegularExpressions;

namespace Infragistics.UltraChart.Core.Util
{
	/// <summary>
	/// Fills label formats such as "&lt;ITEM_LABEL&gt;: &lt;DATA_VALUE:00.00&gt;" from a table of
	/// keyword values.
	/// </summary>
	public sealed class LabelFormatter
	{
		private LabelFormatter() {}

		private static readonly Regex keyword = new Regex(@"<([A-Za-z_][A-Za-z0-9_]*)(?::([^>]*))?>", RegexOptions.CultureInvariant);

		/// <summary>
		/// Replaces every &lt;KEY&gt; and &lt;KEY:format&gt; of the format with the environment's value
		/// for KEY, written with the .NET format string when one is given. A null value gives
		/// an empty text; a keyword the environment does not hold is left as it is.
		/// </summary>
		public static string replaceKeywords(Hashtable environment, string format)
		{
			return keyword.Replace(format, delegate(Match match)
			{
				string key = match.Groups[1].Value;

				if (!environment.ContainsKey(key))
				{
					return match.Value;
				}

				object value = environment[key];
				IFormattable formattable = value as IFormattable;

				if (value == null)
				{
					return String.Empty;
				}

				if (match.Groups[2].Success && formattable != null)
				{
					return formattable.ToString(match.Groups[2].Value, CultureInfo.CurrentCulture);
				}

				return value.ToString();
			});
		}
	}
}
