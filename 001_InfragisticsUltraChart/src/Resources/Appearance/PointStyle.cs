using System.ComponentModel;
using System.Drawing;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// Marker drawn at a data point: an icon of a size, or a character of a font.
	/// </summary>
	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class PointStyle : AppearanceHelper
	{
		private const char CHARACTER_DEFAULT = '*';

		private PointIcon icon = PointIcon.Circle;
		private SymbolIconSize iconSize = SymbolIconSize.Medium;
		private Font characterFont = DefaultConstants.D_TextFont;
		private char character = CHARACTER_DEFAULT;

		public PointStyle(ChartAppearance parent, string property, IChartComponent component) : base(parent, property)
		{
			this.component = component;
		}

		[DefaultValue(PointIcon.Circle)]
		[NotifyParentProperty(true)]
		public PointIcon Icon
		{
			get { return this.icon; }
			set
			{
				this.icon = value;
				this.UpdateParentProperty();
			}
		}

		[DefaultValue(SymbolIconSize.Medium)]
		[NotifyParentProperty(true)]
		public SymbolIconSize IconSize
		{
			get { return this.iconSize; }
			set
			{
				this.iconSize = value;
				this.UpdateParentProperty();
			}
		}

		/// <summary>
		/// Font of the character drawn when Icon is Character.
		/// </summary>
		[NotifyParentProperty(true)]
		public Font CharacterFont
		{
			get { return this.characterFont; }
			set
			{
				this.characterFont = value;
				this.UpdateParentProperty();
			}
		}

		/// <summary>
		/// Character drawn when Icon is Character.
		/// </summary>
		[DefaultValue(CHARACTER_DEFAULT)]
		[NotifyParentProperty(true)]
		public char Character
		{
			get { return this.character; }
			set
			{
				this.character = value;
				this.UpdateParentProperty();
			}
		}

		/// <summary>
		/// Returns whether any setting differs from its default.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public bool ShouldSerialize()
		{
			return this.icon != PointIcon.Circle || this.iconSize != SymbolIconSize.Medium || !this.characterFont.Equals(DefaultConstants.D_TextFont) || this.character != CHARACTER_DEFAULT;
		}

		/// <summary>
		/// Restores the defaults.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public void Reset()
		{
			this.icon = PointIcon.Circle;
			this.iconSize = SymbolIconSize.Medium;
			this.characterFont = DefaultConstants.D_TextFont;
			this.character = CHARACTER_DEFAULT;
			this.UpdateParentProperty();
		}
	}
}
