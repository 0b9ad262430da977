/*
 * Holds a line's start cap, end cap and dash pattern as an object the property grid can expand.
 * Each setter stores its value and then calls UpdateParentProperty so the owner learns of the
 * change. ShouldSerialize and Reset both work against the same NoAnchor, NoAnchor and Solid
 * defaults that the DefaultValue attributes declare.
 */
using System.ComponentModel;
using Infragistics.UltraChart.Resources.Appearance;

namespace Infragistics.UltraChart.Shared.Styles
{
	/// <summary>
	/// End caps and dash style of a line.
	/// </summary>
	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class LineStyle : AppearanceHelper
	{
		/// <summary>
		/// These starting values must stay equal to the DefaultValue attributes, ShouldSerialize
		/// and Reset; changing one alone makes a fresh object report itself as changed or reset to
		/// a different state.
		/// </summary>
		private LineCapStyle startStyle = LineCapStyle.NoAnchor;
		private LineCapStyle endStyle = LineCapStyle.NoAnchor;
		private LineDrawStyle drawStyle = LineDrawStyle.Solid;

		public LineStyle()
		{
		}

		/// <summary>
		/// Stores the three values directly, without the UpdateParentProperty call that the setters
		/// make.
		/// </summary>
		public LineStyle(LineCapStyle startStyle, LineCapStyle endStyle, LineDrawStyle drawStyle)
		{
			this.startStyle = startStyle;
			this.endStyle = endStyle;
			this.drawStyle = drawStyle;
		}

		[DefaultValue(LineCapStyle.NoAnchor)]
		[NotifyParentProperty(true)]
		public LineCapStyle StartStyle
		{
			get { return this.startStyle; }
			set
			{
				this.startStyle = value;
				this.UpdateParentProperty();
			}
		}

		[DefaultValue(LineCapStyle.NoAnchor)]
		[NotifyParentProperty(true)]
		public LineCapStyle EndStyle
		{
			get { return this.endStyle; }
			set
			{
				this.endStyle = value;
				this.UpdateParentProperty();
			}
		}

		[DefaultValue(LineDrawStyle.Solid)]
		[NotifyParentProperty(true)]
		public LineDrawStyle DrawStyle
		{
			get { return this.drawStyle; }
			set
			{
				this.drawStyle = value;
				this.UpdateParentProperty();
			}
		}

		/// <summary>
		/// Returns whether any setting differs from its default.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public bool ShouldSerialize()
		{
			return this.startStyle != LineCapStyle.NoAnchor || this.endStyle != LineCapStyle.NoAnchor || this.drawStyle != LineDrawStyle.Solid;
		}

		/// <summary>
		/// Restores the defaults.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public void Reset()
		{
			this.startStyle = LineCapStyle.NoAnchor;
			this.endStyle = LineCapStyle.NoAnchor;
			this.drawStyle = LineDrawStyle.Solid;
			this.UpdateParentProperty();
		}

		public LineStyle Clone()
		{
			// The copy gets the same three settings and the same component reference as this
			// object, so both are tied to one owner.
			LineStyle copy = new LineStyle(this.startStyle, this.endStyle, this.drawStyle);
			copy.component = this.component;
			return copy;
		}
	}
}
