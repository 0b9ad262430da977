/*
 * Settings for a scatter chart: the column indexes for X, Y and an optional grouping column,
 * whether points are joined by lines, and the marker icon, size, character and font. Every setter
 * stores its value and calls UpdateAll. Only UseGroupByColumn and GroupByColumn pass true as the
 * first argument; the rest pass false. Each property has a Reset method that assigns the default
 * through the property, so validation and the update run again. ShouldSerialize tests each field
 * against the same defaults.
 */
using System.ComponentModel;
using System.Drawing;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// Settings of a scatter chart: which columns hold X and Y, grouping into series, the
	/// point markers and connecting lines.
	/// </summary>
	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class ScatterChartAppearance : ChartTypeAppearance
	{
		/// <summary>
		/// The DefaultValue attribute, ResetCharacter and ShouldSerialize all use this constant, so
		/// they agree on the default character.
		/// </summary>
		private const char CHARACTER_DEFAULT = '*';

		/// <summary>
		/// With the defaults, X comes from column 0, Y from column 1 and the group from column 2.
		/// </summary>
		private int columnX = 0;
		private int columnY = 1;
		private bool useGroupByColumn = false;
		private int groupByColumn = 2;
		private bool connectWithLines = false;
		private PointIcon icon = PointIcon.Circle;
		private SymbolIconSize iconSize = SymbolIconSize.Medium;
		private char character = CHARACTER_DEFAULT;
		private Font characterFont = DefaultConstants.D_TextFont;

		public ScatterChartAppearance()
		{
		}

		public ScatterChartAppearance(IChartComponent component) : base(component)
		{
		}

		[DefaultValue(0)]
		[NotifyParentProperty(true)]
		public int ColumnX
		{
			get { return this.columnX; }
			set
			{
				// Indexes must be 0 or more; nothing here checks them against the number of
				// columns in the data.
				this.ValidatePropertyInt("ColumnX", value, 0, int.MaxValue);
				this.columnX = value;
				this.UpdateAll(false, true);
			}
		}

		public void ResetColumnX()
		{
			this.ColumnX = 0;
		}

		[DefaultValue(1)]
		[NotifyParentProperty(true)]
		public int ColumnY
		{
			get { return this.columnY; }
			set
			{
				this.ValidatePropertyInt("ColumnY", value, 0, int.MaxValue);
				this.columnY = value;
				this.UpdateAll(false, true);
			}
		}

		public void ResetColumnY()
		{
			this.ColumnY = 1;
		}

		/// <summary>
		/// Whether the rows are split into series by the value of GroupByColumn.
		/// </summary>
		[DefaultValue(false)]
		[NotifyParentProperty(true)]
		public bool UseGroupByColumn
		{
			get { return this.useGroupByColumn; }
			set
			{
				this.useGroupByColumn = value;
				// Passes true as the first argument, like GroupByColumn and unlike the other
				// settings of this class.
				this.UpdateAll(true, true);
			}
		}

		public void ResetUseGroupByColumn()
		{
			this.UseGroupByColumn = false;
		}

		[DefaultValue(2)]
		[NotifyParentProperty(true)]
		public int GroupByColumn
		{
			get { return this.groupByColumn; }
			set
			{
				// The group column is checked and stored even while UseGroupByColumn is false, so
				// it is ready once grouping is switched on.
				this.ValidatePropertyInt("GroupByColumn", value, 0, int.MaxValue);
				this.groupByColumn = value;
				this.UpdateAll(true, true);
			}
		}

		public void ResetGroupByColumn()
		{
			this.GroupByColumn = 2;
		}

		[DefaultValue(false)]
		[NotifyParentProperty(true)]
		public bool ConnectWithLines
		{
			get { return this.connectWithLines; }
			set
			{
				this.connectWithLines = value;
				this.UpdateAll(false, true);
			}
		}

		public void ResetConnectWithLines()
		{
			this.ConnectWithLines = false;
		}

		[DefaultValue(PointIcon.Circle)]
		[NotifyParentProperty(true)]
		public PointIcon Icon
		{
			get { return this.icon; }
			set
			{
				this.icon = value;
				this.UpdateAll(false, true);
			}
		}

		public void ResetIcon()
		{
			this.Icon = PointIcon.Circle;
		}

		[DefaultValue(SymbolIconSize.Medium)]
		[NotifyParentProperty(true)]
		public SymbolIconSize IconSize
		{
			get { return this.iconSize; }
			set
			{
				this.iconSize = value;
				this.UpdateAll(false, true);
			}
		}

		public void ResetIconSize()
		{
			this.IconSize = SymbolIconSize.Medium;
		}

		[DefaultValue(CHARACTER_DEFAULT)]
		[NotifyParentProperty(true)]
		public char Character
		{
			get { return this.character; }
			set
			{
				this.character = value;
				this.UpdateAll(false, true);
			}
		}

		public void ResetCharacter()
		{
			this.Character = CHARACTER_DEFAULT;
		}

		/// <summary>
		/// No DefaultValue attribute is given for the font, so ResetCharacterFont and the Equals
		/// test in ShouldSerialize are what define its default.
		/// </summary>
		[NotifyParentProperty(true)]
		public Font CharacterFont
		{
			get { return this.characterFont; }
			set
			{
				this.characterFont = value;
				this.UpdateAll(false, true);
			}
		}

		public void ResetCharacterFont()
		{
			// This assigns the shared D_TextFont object itself, not a copy.
			this.CharacterFont = DefaultConstants.D_TextFont;
		}

		[EditorBrowsable(EditorBrowsableState.Never)]
		public override bool ShouldSerialize()
		{
			// The font is compared with Equals, so a separate Font whose properties equal
			// D_TextFont still counts as the default. Example: with only ColumnY set to 3, the
			// second test is true and the method returns true.
			return this.columnX != 0 || this.columnY != 1 || this.useGroupByColumn || this.groupByColumn != 2 || this.connectWithLines
				|| this.icon != PointIcon.Circle || this.iconSize != SymbolIconSize.Medium || this.character != CHARACTER_DEFAULT
				|| !this.characterFont.Equals(DefaultConstants.D_TextFont);
		}
	}
}
