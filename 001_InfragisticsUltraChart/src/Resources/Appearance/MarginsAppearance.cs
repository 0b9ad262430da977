/*
 * Holds four pixel margins for an owning appearance. The internal constructor builds a detached
 * set of values, such as DefaultConstants.D_LegendMargins. The public constructor binds to a
 * parent appearance and property name and copies the four values from such a defaults object, so
 * later edits leave the defaults untouched. Each setter range-checks the value before storing it,
 * then calls UpdateParentProperty.
 */
using System.ComponentModel;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// Space in pixels kept free on each side of an element.
	/// </summary>
	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class MarginsAppearance : AppearanceHelper
	{
		private int left;
		private int right;
		private int top;
		private int bottom;

		internal MarginsAppearance(int left, int right, int top, int bottom)
		{
			this.left = left;
			this.right = right;
			this.top = top;
			this.bottom = bottom;
		}

		/// <summary>
		/// The defaults object must not be null, because its fields are read directly.
		/// </summary>
		public MarginsAppearance(ChartAppearance parent, string property, MarginsAppearance defaults) : base(parent, property)
		{
			this.left = defaults.left;
			this.right = defaults.right;
			this.top = defaults.top;
			this.bottom = defaults.bottom;
		}

		[NotifyParentProperty(true)]
		public int Left
		{
			get { return this.left; }
			set
			{
				// The check runs before the field is written or the parent is told, and allows 0
				// up to int.MaxValue, so negative margins are refused.
				this.ValidatePropertyInt("Left", value, 0, int.MaxValue);
				this.left = value;
				this.UpdateParentProperty();
			}
		}

		[NotifyParentProperty(true)]
		public int Right
		{
			get { return this.right; }
			set
			{
				this.ValidatePropertyInt("Right", value, 0, int.MaxValue);
				this.right = value;
				this.UpdateParentProperty();
			}
		}

		[NotifyParentProperty(true)]
		public int Top
		{
			get { return this.top; }
			set
			{
				this.ValidatePropertyInt("Top", value, 0, int.MaxValue);
				this.top = value;
				this.UpdateParentProperty();
			}
		}

		[NotifyParentProperty(true)]
		public int Bottom
		{
			get { return this.bottom; }
			set
			{
				this.ValidatePropertyInt("Bottom", value, 0, int.MaxValue);
				this.bottom = value;
				this.UpdateParentProperty();
			}
		}
	}
}
