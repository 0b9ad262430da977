using System.ComponentModel;
using System.Drawing;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Resources.Appearance
{
    /// <summary>
    /// Appearance for the labels displayed in the overlay area of a PyramidChart3D or FunnelChart3D.
    /// </summary>
    [TypeConverter(typeof(System.ComponentModel.ExpandableObjectConverter))]
    public class HierarchicalChart3DLabelsAppearance : ChartAppearance
    {
        #region Fields and Properties

        /// <summary>
        /// The field initializer below, DefaultValue, ShouldSerializeFormatString and
        /// ResetFormatString all use this constant.
        /// </summary>
        private const string FORMATSTRING_DEFAULT = "<ITEM_LABEL>: <PERCENT_VALUE:#>%";

        /// <summary>
        /// Initialized with FORMATSTRING_DEFAULT, so a new instance reports nothing to serialize
        /// for this property.
        /// </summary>
        private string _FormatString = FORMATSTRING_DEFAULT;
        /// <summary>
        /// Formatting string which specifies what to display in the overlay area of a PyramidChart3D or FunnelChart3D. The properties that can be displayed in the label overlay area of <b>PyramidChart3D</b> and <b>FunnelChart3D</b> are as follows:
        /// <para>(1) &lt;ITEM_LABEL&gt; - The data item label which corresponds to a given segment of the Conical Chart.</para>
        /// <para>(2) &lt;VALUE&gt; - The value of the data item.</para>
        /// <para>(3) &lt;PERCENT_VALUE&gt; - The value of the data item as a percentage of the sum of all item values.</para>
        /// <para>(4) &lt;IMAGE;url&gt; - An image referenced by the specified url. If the url begins with ~/, 
        /// the it is shall be qualified as an application relative path. If the url is not
        /// a fully qualified url, then it is assumed to be relative the application virtual directory.
        /// </para>
        /// <para>If the Web Server option is activated, then images can be accessed from the internet via http requests.</para>
        /// <para>If the Web Server option is not activated, then all image urls shall be assumed to be in the application virtual directory. For example, if 
        /// the following was used: &lt;IMAGE;~/trendchart.gif&gt;, then the image can be found at the physical directory indicated by IIS
        /// for the application virtual path. For this reason, it is recommended that an image directory be created, whose physical path will
        /// appear immediately below the application virtual directory.</para>
        /// <para>Probably the easiest way to familiarize yourself with the Conical Chart label placement properties is to create a PyramidChart3D or FunnelChart3D and populating it
        /// with sample data (you may right click on the chart to select sample data). Then right click on the chart again and select the label element. From that point you can make property selections
        /// and experiment to see the results.</para>
        /// <para>For more information about image alignment within the overlay area &lt;IMAGE&gt; property,
        /// please see the class documentation for the base type, <see cref="Infragistics.UltraChart.Resources.Appearance.Chart3DLabelsAppearance"/>.</para></summary>
        [LocalizedDescription("SR_20062_36")]
        [DefaultValue(FORMATSTRING_DEFAULT)]
        [System.ComponentModel.NotifyParentProperty(true)]
        public virtual string FormatString
        {
            get
            {
                return _FormatString;
            }
            set
            {
                // Null and any unrecognized tokens are stored as given; only the renderer
                // interprets the format string.
                _FormatString = value;
                // Every setter in this class ends with UpdateAll(false, true) after storing the
                // value, so the chart refreshes only once the new state is in place.
                this.UpdateAll(false, true);
            }
        }
        [EditorBrowsable(EditorBrowsableState.Never)]
        protected virtual bool ShouldSerializeFormatString()
        {
            // Strings are compared by value, so a format string that was set back to the default
            // text is not serialized.
            return this.FormatString != FORMATSTRING_DEFAULT;
        }
        [EditorBrowsable(EditorBrowsableState.Never)]
        public virtual void ResetFormatString()
        {
            this.FormatString = FORMATSTRING_DEFAULT;
        }

        private int _LeaderLineThickness = 1;
        /// <summary>
        /// Number of pixels specifying the thickness of the LeaderLine which connects a PyramidChart3D or FunnelChart3D slice to its overlaid label.
        /// </summary>
        [LocalizedDescription("SR_20062_43")]
        [DefaultValue(1)]
        [System.ComponentModel.NotifyParentProperty(true)]
        public virtual int LeaderLineThickness
        {
            get
            {
                return _LeaderLineThickness;
            }
            set
            {
                // Validation runs before assignment, so a rejected value (outside 0 to 500) leaves
                // the previous thickness and triggers no update. A thickness of 0 is allowed.
                ValidatePropertyInt("LeaderLineThickness", value, 0, 500);
                _LeaderLineThickness = value;
                this.UpdateAll(false, true);
            }
        }
        [EditorBrowsable(EditorBrowsableState.Never)]
        protected virtual bool ShouldSerializeLeaderLineThickness()
        {
            // The literal 1 here must match the field initializer, DefaultValue(1) and
            // ResetLeaderLineThickness.
            return this.LeaderLineThickness != 1;
        }
        [EditorBrowsable(EditorBrowsableState.Never)]
        public virtual void ResetLeaderLineThickness()
        {
            this.LeaderLineThickness = 1;
        }

        /// <summary>
        /// Color.Empty is the default and means no explicit leader line color was chosen. It is
        /// distinct from any named or ARGB color.
        /// </summary>
        private Color _LeaderLineColor = Color.Empty;
        /// <summary>
        /// A color which specifies the color of the LeaderLine which connects a PyramidChart3D or FunnelChart3D slice to its overlaid label.
        /// </summary>
        [LocalizedDescription("SR_20062_37")]
        [DefaultValue(typeof(System.Drawing.Color), "")]
        [System.ComponentModel.NotifyParentProperty(true)]
        public virtual System.Drawing.Color LeaderLineColor
        {
            get
            {
                return _LeaderLineColor;
            }
            set
            {
                _LeaderLineColor = value;
                this.UpdateAll(false, true);
            }
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected virtual bool ShouldSerializeLeaderLineColor()
        {
            // Color equality also compares the name state, so a color with the same ARGB as Empty
            // but built another way still counts as set.
            return this.LeaderLineColor != Color.Empty;
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public virtual void ResetLeaderLineColor()
        {
            this.LeaderLineColor = Color.Empty;
        }

        private LineCapStyle _LeaderLineEndStyle = LineCapStyle.ArrowAnchor;
        /// <summary>
        /// The style of the end of the LeaderLine which connects a PyramidChart3D or FunnelChart3D slice to its overlaid label.
        /// <para>The end of the LeaderLine which is attached to the label will be determined by the value of the enumeration <see cref="Infragistics.UltraChart.Resources.Appearance.PyramidChart3DLabelsAppearance.LabelAlignment"/> where
        /// an 'alignment' of horizontally Inside will cause the 'end' of the LeaderLine to be on the side of the pyramid or funnel. </para>
        /// </summary>
        /// <remarks>
        /// <para>The side of the <b>PyramidChart3D</b> or <b>FunnelChart3D</b> that
        /// each one of the three quadrants is attached to will determine the orientation of the LeaderLine.</para>
        /// </remarks>
        [LocalizedDescription("SR_20062_38")]
        [DefaultValue(LineCapStyle.ArrowAnchor)]
        [System.ComponentModel.NotifyParentProperty(true)]
        public virtual Infragistics.UltraChart.Shared.Styles.LineCapStyle LeaderLineEndStyle
        {
            get
            {
                return _LeaderLineEndStyle;
            }
            set
            {
                _LeaderLineEndStyle = value;
                this.UpdateAll(false, true);
            }
        }
        [EditorBrowsable(EditorBrowsableState.Never)]
        protected virtual bool ShouldSerializeLeaderLineEndStyle()
        {
            // The default is ArrowAnchor rather than the enum's zero value, so this comparison is
            // what keeps a new instance from being serialized.
            return this.LeaderLineEndStyle != LineCapStyle.ArrowAnchor;
        }
        [EditorBrowsable(EditorBrowsableState.Never)]
        public virtual void ResetLeaderLineEndStyle()
        {
            this.LeaderLineEndStyle = LineCapStyle.ArrowAnchor;
        }

        private Infragistics.UltraChart.Shared.Styles.LineDrawStyle _LeaderLineDrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Solid;
        /// <summary>
        /// The style of drawing a line which connects a PyramidChart3D or FunnelChart3D slice to its overlaid label.
        /// </summary>
        /// <seealso cref="System.Drawing.Drawing2D.DashStyle"/>
        [DefaultValue(Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Solid)]
        [LocalizedDescription("SR_20062_39")]
        [System.ComponentModel.NotifyParentProperty(true)]
        public virtual Infragistics.UltraChart.Shared.Styles.LineDrawStyle LeaderLineDrawStyle
        {
            get
            {
                return _LeaderLineDrawStyle;
            }
            set
            {
                _LeaderLineDrawStyle = value;
                this.UpdateAll(false, true);
            }
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected virtual bool ShouldSerializeLeaderLineDrawStyle()
        {
            return this.LeaderLineDrawStyle != Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Solid;
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public virtual void ResetLeaderLineDrawStyle()
        {
            this.LeaderLineDrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Solid;
        }

        private bool _LeaderLinesVisible = true;
        /// <summary>
        /// Depicts whether LeaderLines which connect a PyramidChart3D or FunnelChart3D slice to their overlaid labels are visible or not.
        /// </summary>
        [LocalizedDescription("SR_20062_40")]
        [DefaultValue(true)]
        [System.ComponentModel.NotifyParentProperty(true)]
        public virtual bool LeaderLinesVisible
        {
            get
            {
                return _LeaderLinesVisible;
            }
            set
            {
                _LeaderLinesVisible = value;
                this.UpdateAll(false, true);
            }
        }
        [EditorBrowsableAttribute( EditorBrowsableState.Never)]
        protected virtual bool ShouldSerializeLeaderLinesVisible()
        {
            // Only false is persisted, because true is the default.
            return this.LeaderLinesVisible != true;
        }
        [EditorBrowsableAttribute( EditorBrowsableState.Never)]
        public virtual void ResetLeaderLinesVisible()
        {
            this.LeaderLinesVisible = true;
        }

        private Color _FontColor = Color.Black;
        /// <summary>
        /// The text color of the overlaid label which appears on top of a PyramidChart3D or FunnelChart3D.
        /// </summary>
        [DefaultValue(typeof(System.Drawing.Color), "Black")]
        [LocalizedDescription("SR_20062_46")]
        [System.ComponentModel.NotifyParentProperty(true)]
        public virtual System.Drawing.Color FontColor
        {
            get
            {
                return _FontColor;
            }
            set
            {
                _FontColor = value;
                this.UpdateAll(false, true);
            }
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected virtual bool ShouldSerializeFontColor()
        {
            return this.FontColor != Color.Black;
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public virtual void ResetFontColor()
        {
            this.FontColor = Color.Black;
        }

        private Color _BorderColor = Color.Black;
        /// <summary>
        /// The color of the solid line along the perimeter of the overlaid label which appears on top of a PyramidChart3D or FunnelChart3D.
        /// </summary>
        [DefaultValue(typeof(System.Drawing.Color), "Black")]
        [LocalizedDescription("SR_20062_58")]
        [System.ComponentModel.NotifyParentProperty(true)]
        public virtual System.Drawing.Color BorderColor
        {
            get
            {
                return _BorderColor;
            }
            set
            {
                _BorderColor = value;
                this.UpdateAll(false, true);
            }
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected virtual bool ShouldSerializeBorderColor()
        {
            return this.BorderColor != Color.Black;
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public virtual void ResetBorderColor()
        {
            this.BorderColor = Color.Black;
        }

        private Color _FillColor = Color.White;
        /// <summary>
        /// The color behind the overlaid label of a PyramidChart3D or FunnelChart3D.
        /// </summary>
        [DefaultValue(typeof(System.Drawing.Color), "White")]
        [LocalizedDescription("SR_20062_52")]
        [System.ComponentModel.NotifyParentProperty(true)]
        public virtual System.Drawing.Color FillColor
        {
            get
            {
                return _FillColor;
            }
            set
            {
                _FillColor = value;
                this.UpdateAll(false, true);
            }
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected virtual bool ShouldSerializeFillColor()
        {
            return this.FillColor != Color.White;
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public virtual void ResetFillColor()
        {
            this.FillColor = Color.White;
        }

        /// <summary>
        /// Null means use DefaultConstants.D_TextFont. The getter fills it in lazily, and ResetFont
        /// restores this null state.
        /// </summary>
        private Font _Font;
        /// <summary>
        /// Represents the font of textual labels which can appear within the overlay area of a PyramidChart3D or FunnelChart3D.
        /// </summary>
        public virtual  Font Font
        {
            get
            {
                // From the first read on, the field holds the shared default font instance rather
                // than a copy, so later comparisons against D_TextFont are by reference.
                if (null == _Font)
                    _Font = DefaultConstants.D_TextFont;

                return _Font;
            }
            set
            {
                _Font = value;
                this.UpdateAll(false, true);
            }
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected virtual bool ShouldSerializeFont()
        {
            // Font equality compares the font's attributes, so a user font with the same family,
            // size and style as the default is not serialized.
            return this.Font != DefaultConstants.D_TextFont;
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public virtual void ResetFont()
        {
            // Resets to null instead of the default font, so the getter's lazy default applies
            // again. UpdateAll still runs through the setter.
            this.Font = null;
        }

        private bool _Visible = true;

        /// <summary>
        /// Depicts whether the overlaid labels on top of a PyramidChart3D or FunnelChart3D are visible.
        /// </summary>
        [DefaultValue(true)]
        [System.ComponentModel.NotifyParentProperty(true)]
        [LocalizedDescription("SR_20062_35")]
        public virtual bool Visible
        {
            get
            {
                return _Visible;
            }
            set
            {
                _Visible = value;
                this.UpdateAll(false, true);
            }
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected virtual bool ShouldSerializeVisible()
        {
            return this.Visible != true;
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public virtual void ResetVisible()
        {
            this.Visible = true;
        }

        private int _BorderThickness = 1;

        /// <summary>
        /// The thickness of the perimeter line surrounding an overlaid label displayed on top of a PyramidChart3D or FunnelChart3D.
        /// </summary>
        [LocalizedDescription("SR_20062_34")]
        [DefaultValue(1)]
        [System.ComponentModel.NotifyParentProperty(true)]
        public virtual int BorderThickness
        {
            get
            {
                return _BorderThickness;
            }
            set
            {
                // The allowed range is 0 to 10 pixels, much narrower than the 0 to 500 allowed for
                // leader lines. A rejected value leaves the old thickness unchanged.
                ValidatePropertyInt("BorderThickness", value, 0, 10);
                _BorderThickness = value;
                this.UpdateAll(false, true);
            }
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected virtual bool ShouldSerializeBorderThickness()
        {
            return this.BorderThickness != 1;
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public virtual void ResetBorderThickness()
        {
            this.BorderThickness = 1;
        }

        private Infragistics.UltraChart.Shared.Styles.LineDrawStyle _BorderDrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Solid;
        /// <summary>
        /// The style of the overlaid label border of a PyramidChart3D or FunnelChart3D.
        /// </summary>
        /// <seealso cref="System.Drawing.Drawing2D.DashStyle"/>
        [LocalizedDescription("SR_20062_33")]
        [System.ComponentModel.NotifyParentProperty(true)]
        [DefaultValue(Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Solid)]
        public virtual Infragistics.UltraChart.Shared.Styles.LineDrawStyle BorderDrawStyle
        {
            get
            {
                return _BorderDrawStyle;
            }
            set
            {
                _BorderDrawStyle = value;
                this.UpdateAll(false, true);
            }
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected virtual bool ShouldSerializeBorderDrawStyle()
        {
            return this.BorderDrawStyle != Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Solid;
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public virtual void ResetBorderDrawStyle()
        {
            this.BorderDrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Solid;
        }

        private StringAlignment _HorizontalAlign = StringAlignment.Center;
        /// <summary>
        /// The horizontal alignment of the overlaid label, corresponding to a slice of a PyramidChart3D or FunnelChart3D within its overlay area.
        /// </summary>
        [DefaultValue(StringAlignment.Center)]
        [LocalizedDescription("SR_20062_55")]
        [System.ComponentModel.NotifyParentProperty(true)]
        public virtual StringAlignment HorizontalAlign
        {
            get
            {
                return _HorizontalAlign;
            }
            set
            {
                _HorizontalAlign = value;
                this.UpdateAll(false, true);
            }
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected virtual bool ShouldSerializeHorizontalAlign()
        {
            return this.HorizontalAlign != StringAlignment.Center;
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public virtual void ResetHorizontalAlign()
        {
            this.HorizontalAlign = StringAlignment.Center;
        }

        private StringAlignment _VerticalAlign = StringAlignment.Center;
        /// <summary>
        /// The vertical alignment of the overlaid label, corresponding to a slice of a PyramidChart3D or FunnelChart3D within its overlay area.
        /// </summary>
        [DefaultValue(StringAlignment.Center)]
        [System.ComponentModel.NotifyParentProperty(true)]
        [LocalizedDescription("SR_20062_56")]
        public virtual StringAlignment VerticalAlign
        {
            get
            {
                return _VerticalAlign;
            }
            set
            {
                _VerticalAlign = value;
                this.UpdateAll(false, true);
            }
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected virtual bool ShouldSerializeVerticalAlign()
        {
            return this.VerticalAlign != StringAlignment.Center;
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public virtual void ResetVerticalAlign()
        {
            this.VerticalAlign = StringAlignment.Center;
        }

        #endregion Fields and Properties

        #region Constructors
        /// <summary>
        /// Constructor.
        /// </summary>
        public HierarchicalChart3DLabelsAppearance() : this(null)
        {
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="chartComponent">Chart component to associate the appearance instance with.</param>
        public HierarchicalChart3DLabelsAppearance(IChartComponent chartComponent)
            : base(chartComponent)
        {
        }
        #endregion Constructors

        #region Methods
        /// <summary>
        /// Determines whether any of the labels area appearance properties are serializable.
        /// </summary>
        /// <returns>True if any of the labels area appearance properties are serializable.</returns>
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public virtual bool ShouldSerialize()
        {
            // This must list every ShouldSerializeX in the class. A property added without being
            // named here would never cause the labels object to be persisted by its parent.
            return (ShouldSerializeBorderColor() || ShouldSerializeBorderDrawStyle() || ShouldSerializeBorderThickness() || ShouldSerializeFillColor() || ShouldSerializeFont() || ShouldSerializeFontColor() || ShouldSerializeFormatString() || ShouldSerializeHorizontalAlign() || ShouldSerializeLeaderLineColor() || ShouldSerializeLeaderLineDrawStyle() || ShouldSerializeLeaderLineEndStyle() || ShouldSerializeLeaderLinesVisible() || ShouldSerializeLeaderLineThickness() || ShouldSerializeVerticalAlign() || ShouldSerializeVisible());
        }

        /// <summary>
        /// Resets all of the serializable properties of the LabelAppearance.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public virtual void Reset()
        {
            // Each Reset call goes through the public setter, so this triggers one UpdateAll per
            // property, fifteen refreshes in all.
            ResetBorderColor();
            ResetBorderDrawStyle();
            ResetBorderThickness();
            ResetFillColor();
            // ResetFont sets the field to null rather than a font. Because the check compares
            // against the same shared default, ShouldSerializeFont still reports false afterwards.
            ResetFont();
            ResetFontColor();
            ResetFormatString();
            ResetHorizontalAlign();
            ResetLeaderLineColor();
            ResetLeaderLineDrawStyle();
            ResetLeaderLineEndStyle();
            ResetLeaderLinesVisible();
            ResetLeaderLineThickness();
            ResetVerticalAlign();
            // Keep this list in step with ShouldSerialize above, so that after Reset every
            // ShouldSerializeX returns false.
            ResetVisible();
        }
        #endregion
    }
}
