using System;
using System.ComponentModel;
using System.Drawing;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// Appearance of the labels of a pie or doughnut chart: the text of each label, its box and
	/// the leader line joining it to its slice.
	/// </summary>
	[TypeConverter(typeof(System.ComponentModel.ExpandableObjectConverter))]
	public class PieLabelsAppearance : ChartAppearance
	{
		private const string FORMATSTRING_DEFAULT = "<ITEM_LABEL>: <PERCENT_VALUE:#0.00>%";

		private string _FormatString = FORMATSTRING_DEFAULT;
		private Font _Font;
		private Color _FontColor = Color.Black;
		private Color _BorderColor = Color.Black;
		private Color _FillColor = Color.Empty;
		private int _BorderThickness = 1;
		private LineDrawStyle _BorderDrawStyle = LineDrawStyle.Solid;
		private int _LeaderLineThickness = 1;
		private bool _LeaderLinesVisible = true;
		private LineCapStyle _LeaderEndStyle = LineCapStyle.NoAnchor;
		private LineDrawStyle _LeaderDrawStyle = LineDrawStyle.Solid;
		private bool _Visible = true;

		/// <summary>
		/// Constructor
		/// </summary>
		public PieLabelsAppearance() : this(null) { }

		/// <summary>
		/// Constructor
		/// </summary>
		public PieLabelsAppearance(IChartComponent chartComponent) : base(chartComponent)
		{
		}

		/// <summary>
		/// Text of each label; keywords such as &lt;ITEM_LABEL&gt;, &lt;DATA_VALUE&gt; and
		/// &lt;PERCENT_VALUE&gt; are replaced by the slice's values.
		/// </summary>
		[DefaultValue(FORMATSTRING_DEFAULT)]
		[NotifyParentProperty(true)]
		public virtual string FormatString
		{
			get { return _FormatString; }
			set
			{
				_FormatString = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Font of the labels; null means DefaultConstants.D_TextFont.
		/// </summary>
		[NotifyParentProperty(true)]
		public virtual Font Font
		{
			get
			{
				if (null == _Font)
					_Font = DefaultConstants.D_TextFont;

				return _Font;
			}
			set
			{
				_Font = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Color of the label text.
		/// </summary>
		[DefaultValue(typeof(Color), "Black")]
		[NotifyParentProperty(true)]
		public virtual Color FontColor
		{
			get { return _FontColor; }
			set
			{
				_FontColor = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Color of the border of the label box.
		/// </summary>
		[DefaultValue(typeof(Color), "Black")]
		[NotifyParentProperty(true)]
		public virtual Color BorderColor
		{
			get { return _BorderColor; }
			set
			{
				_BorderColor = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Color behind the label text; empty takes the color of the slice.
		/// </summary>
		[DefaultValue(typeof(Color), "")]
		[NotifyParentProperty(true)]
		public virtual Color FillColor
		{
			get { return _FillColor; }
			set
			{
				_FillColor = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Width in pixels of the border of the label box; 0 draws no border.
		/// </summary>
		[DefaultValue(1)]
		[NotifyParentProperty(true)]
		public virtual int BorderThickness
		{
			get { return _BorderThickness; }
			set
			{
				ValidatePropertyInt("BorderThickness", value, 0, 10);
				_BorderThickness = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Dash style of the border of the label box.
		/// </summary>
		[DefaultValue(LineDrawStyle.Solid)]
		[NotifyParentProperty(true)]
		public virtual LineDrawStyle BorderDrawStyle
		{
			get { return _BorderDrawStyle; }
			set
			{
				_BorderDrawStyle = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Width in pixels of the leader lines.
		/// </summary>
		[DefaultValue(1)]
		[NotifyParentProperty(true)]
		public virtual int LeaderLineThickness
		{
			get { return _LeaderLineThickness; }
			set
			{
				ValidatePropertyInt("LeaderLineThickness", value, 0, 500);
				_LeaderLineThickness = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Whether the leader lines are drawn.
		/// </summary>
		[DefaultValue(true)]
		[NotifyParentProperty(true)]
		public virtual bool LeaderLinesVisible
		{
			get { return _LeaderLinesVisible; }
			set
			{
				_LeaderLinesVisible = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Cap at the label end of the leader lines.
		/// </summary>
		[DefaultValue(LineCapStyle.NoAnchor)]
		[NotifyParentProperty(true)]
		public virtual LineCapStyle LeaderEndStyle
		{
			get { return _LeaderEndStyle; }
			set
			{
				_LeaderEndStyle = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Dash style of the leader lines.
		/// </summary>
		[DefaultValue(LineDrawStyle.Solid)]
		[NotifyParentProperty(true)]
		public virtual LineDrawStyle LeaderDrawStyle
		{
			get { return _LeaderDrawStyle; }
			set
			{
				_LeaderDrawStyle = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Whether the labels are drawn.
		/// </summary>
		[DefaultValue(true)]
		[NotifyParentProperty(true)]
		public virtual bool Visible
		{
			get { return _Visible; }
			set
			{
				_Visible = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Determines if this object needs persisting.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public virtual bool ShouldSerialize()
		{
			return FormatString != FORMATSTRING_DEFAULT
				|| Font != DefaultConstants.D_TextFont
				|| FontColor != Color.Black
				|| BorderColor != Color.Black
				|| FillColor != Color.Empty
				|| BorderThickness != 1
				|| BorderDrawStyle != LineDrawStyle.Solid
				|| LeaderLineThickness != 1
				|| LeaderLinesVisible != true
				|| LeaderEndStyle != LineCapStyle.NoAnchor
				|| LeaderDrawStyle != LineDrawStyle.Solid
				|| Visible != true;
		}

		/// <summary>
		/// Resets all properties of this object.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public virtual void Reset()
		{
			FormatString = FORMATSTRING_DEFAULT;
			Font = null;
			FontColor = Color.Black;
			BorderColor = Color.Black;
			FillColor = Color.Empty;
			BorderThickness = 1;
			BorderDrawStyle = LineDrawStyle.Solid;
			LeaderLineThickness = 1;
			LeaderLinesVisible = true;
			LeaderEndStyle = LineCapStyle.NoAnchor;
			LeaderDrawStyle = LineDrawStyle.Solid;
			Visible = true;
		}
	}
}
