using System;
using System.ComponentModel;
using Infragistics.UltraChart.Shared.Styles;
using System.Web.UI;

namespace Infragistics.UltraChart.Resources.Appearance
{
    /// <summary>
    /// The abstract base type for both <b>PyramidChartAppearance</b> and <b>FunnelChartAppearance</b>, which are the appearance types for <b>PyramidChart</b> and <b>FunnelChart</b> respectively.
    /// </summary>
    public abstract class HierarchicalChartAppearance : ChartTypeAppearance, IOthersCategory
    {
        #region Fields and Properties


        /// <summary>
        /// Descending is the base default. PyramidChartAppearance overrides it with Ascending using
        /// a separate field, so this field stays unused in that subclass.
        /// </summary>
        private Infragistics.UltraChart.Shared.Styles.SortStyle _Sort = Infragistics.UltraChart.Shared.Styles.SortStyle.Descending;
        /// <summary>
        /// Specifies whether the pyramid (or funnel) chart should be sorted in ascending or descending order. This was primarily introduced into the API for <b>PyramidChart3D</b> and
        /// was later made available to <b>PyramidChart</b> and <b>FunnelChart</b> because of its potential usefulness.
        /// </summary>
        /// <seealso cref="Infragistics.UltraChart.Shared.Styles.SortStyle"/>
        [PersistenceMode(PersistenceMode.Attribute)]
        [LocalizedDescription("SR_20062_25")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        [System.ComponentModel.NotifyParentProperty(true)]
        [DefaultValue(Infragistics.UltraChart.Shared.Styles.SortStyle.Descending)]
        public virtual SortStyle Sort
        {
            get
            {
                return _Sort;
            }
            set
            {
                _Sort = value;
                this.UpdateAll(false, true);
            }
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected virtual bool ShouldSerializeSort()
        {
            return this.Sort != Infragistics.UltraChart.Shared.Styles.SortStyle.Descending;
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public virtual void ResetSort()
        {
            this.Sort = Infragistics.UltraChart.Shared.Styles.SortStyle.Descending;
        }

        /// <summary>
        /// HeightAndRadius is the base default. PyramidChartAppearance replaces it with
        /// HeightWithSlopeConstant.
        /// </summary>
        private Infragistics.UltraChart.Shared.Styles.HierarchicalChartAxis _Axis = Infragistics.UltraChart.Shared.Styles.HierarchicalChartAxis.HeightAndRadius;
        /// <summary>
        /// Determines what axis the pyramid (or funnel) chart will be sized by. 
        /// <para>For <b>FunnelChart</b>, this property has little meaning, and the only logical value to assign is <b>HeightAndRadius</b>, since there are min and max radius properties in <b>FunnelChartAppearance</b>.</para>
        /// <para> However, the property does lend itself to both the <b>PyramidChart</b> and <b>PyramidChart3D</b> by setting the axis property.</para>
        /// </summary>
        /// <seealso cref="Infragistics.UltraChart.Shared.Styles.HierarchicalChartAxis"/>
        [LocalizedDescription("SR_20062_26")]
        [PersistenceMode(PersistenceMode.Attribute)]
        [DefaultValue(Infragistics.UltraChart.Shared.Styles.HierarchicalChartAxis.HeightAndRadius)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        [System.ComponentModel.NotifyParentProperty(true)]
        public virtual HierarchicalChartAxis Axis
        {
            get
            {
                return _Axis;
            }
            set
            {
                _Axis = value;
                this.UpdateAll(false, true);
            }
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected virtual bool ShouldSerializeAxis()
        {
            return this.Axis != Infragistics.UltraChart.Shared.Styles.HierarchicalChartAxis.HeightAndRadius;
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public virtual void ResetAxis()
        {
            this.Axis = Infragistics.UltraChart.Shared.Styles.HierarchicalChartAxis.HeightAndRadius;
        }

        private double _Spacing = 0;
        /// <summary>
        /// A percentage of the height of the pyramid or funnel slices to use for spacing between slices.
        /// </summary>
        [LocalizedDescription("SR_20062_30")]
        [PersistenceMode(PersistenceMode.Attribute)]
        [DefaultValue(0d)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        [System.ComponentModel.NotifyParentProperty(true)]
        public virtual double Spacing
        {
            get
            {
                return _Spacing;
            }
            set
            {
                // Spacing is a fraction from 0 to 1, not 0 to 100. For example, 0.1 reserves a
                // tenth of the slice height as gap. Values outside the range are rejected before
                // they are stored.
                ValidatePropertyDouble("Spacing", value, 0, 1);
                _Spacing = value;
                this.UpdateAll(false, true);
            }
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected virtual bool ShouldSerializeSpacing()
        {
            return this.Spacing != 0;
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public virtual void ResetSpacing()
        {
            this.Spacing = 0;
        }

        /// <summary>
        /// There is no setter. The instance is created once in the constructor and only re-bound by
        /// SetComponent, so Labels is never null after construction.
        /// </summary>
        private HierarchicalChartLabelsAppearance _Labels = null;
        /// <summary>
        /// Encapsulation of the labels appearance.
        /// </summary>
        [PersistenceMode(PersistenceMode.InnerProperty)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [System.ComponentModel.NotifyParentProperty(true)]
        public virtual HierarchicalChartLabelsAppearance Labels 
        { 
            get
            {
                return _Labels;
            }
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected virtual bool ShouldSerializeLabels()
        {
            // Delegates to the labels object, so the nested element is written only when at least
            // one label property differs from its default.
            return this.Labels.ShouldSerialize();
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public virtual void ResetLabels()
        {
            this.Labels.Reset();
        }

        private double _OthersCategoryPercent = 3;
        /// <summary>
        /// Depicts the percent threshold below which slices of a PyramidChart or FunnelChart will be lumped into a single 'other' category. This only applies when the <b>DataCollection</b> property of the component contains more than one ValueList.
        /// <para>When the data from the <b>DataCollection</b> property of the 
        /// component is non-data charted and is either is a single valuelist (defaulted to the first valuelist in the collection by the UltraChart engine), or a valuelist which is selected using
        /// the <see cref="Infragistics.UltraChart.Core.ChartDataFilters.IFilter"/> interface property <b>ValueCollection</b>, which is exposed through the 
        /// <b>DataProvider</b> properties of the chart component (for example for <see cref="Infragistics.UltraChart.Resources.Appearance.PyramidChartAppearance"/>, see the <see cref="Infragistics.UltraChart.Resources.Appearance.PyramidChartAppearance.DataProvider"/> property,
        /// and also its IFilter implementation <see cref="Infragistics.UltraChart.Resources.Appearance.HierarchicalChartDataProvider.ValueCollection"/> to specify which valuelist to chart). In such a case, if a threshold is set, then the resulting conical chart will lump particular data
        /// items into an 'Other' category.</para> </summary>
        [DefaultValue(3d)]
        [LocalizedDescription("SR_20062_31")]
        [System.ComponentModel.NotifyParentProperty(true)]
        public virtual double OthersCategoryPercent
        {
            get
            {
                return _OthersCategoryPercent;
            }
            set
            {
                // Unlike Spacing, this is a percentage from 0 to 100. For example, 3 groups slices
                // under 3% of the total into one category.
                ValidatePropertyDouble("OthersCategoryPercent", value, 0, 100);
                _OthersCategoryPercent = value;
                this.UpdateAll(false, true);
            }
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected virtual bool ShouldSerializeOthersCategoryPercent()
        {
            // The literal 3 must match the field initializer, DefaultValue(3d) and
            // ResetOthersCategoryPercent.
            return this.OthersCategoryPercent != 3;
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public virtual void ResetOthersCategoryPercent()
        {
            this.OthersCategoryPercent = 3;
        }

        private const string OTHERSCATEGORYTEXT_DEFAULT = "Others";

        private string _OthersCategoryText = OTHERSCATEGORYTEXT_DEFAULT;
        /// <summary>
        /// The label which appears in the <b>PyramidChart3D</b> and <b>FunnelChart3D</b> overlay area to identify the percentage of the chart contributed by all the data items whose percent value fell below the threshold specified by the <b>OthersCategoryPercent</b> property.
        /// </summary>
        [DefaultValue(OTHERSCATEGORYTEXT_DEFAULT)]
        [LocalizedDescription("SR_20062_32")]
        [System.ComponentModel.NotifyParentProperty(true)]
        public virtual string OthersCategoryText
        {
            get
            {
                return _OthersCategoryText;
            }
            set
            {
                _OthersCategoryText = value;
                this.UpdateAll(false, true);
            }
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected virtual bool ShouldSerializeOthersCategoryText()
        {
            return this.OthersCategoryText != OTHERSCATEGORYTEXT_DEFAULT;
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public virtual void ResetOthersCategoryText()
        {
            this.OthersCategoryText = OTHERSCATEGORYTEXT_DEFAULT;
        }

        private ChartTextCollection _ChartText;
        /// <summary>
        /// A collection of textual annotations to appear on the surface of the pyramid or funnel chart.
        /// </summary>
        [PersistenceMode(PersistenceMode.InnerProperty)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [System.ComponentModel.NotifyParentProperty(true)]
        [LocalizedDescription("SR_20062_41")]
        public virtual ChartTextCollection ChartText
        { 
            get
            {
                return _ChartText;
            }
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected virtual bool ShouldSerializeChartText()
        {
            // The null check covers a collection that was never assigned. An empty collection is
            // treated the same as the default.
            return this.ChartText != null && this.ChartText.Count > 0;
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public virtual void ResetChartText()
        {
            // Replaces the collection rather than clearing it, so code holding the old instance no
            // longer sees changes. Like the constructor, this passes the appearance as the owner.
            _ChartText = new ChartTextCollection(this);
            this.UpdateAll(false, true);
        }
        #endregion

        #region Constructors
        /// <summary>
        /// Constructor.
        /// </summary>
        protected HierarchicalChartAppearance() : this(null)
        {
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="chartComponent">Chart component to associate the appearance instance with.</param>
        protected HierarchicalChartAppearance(IChartComponent chartComponent)
            : base(chartComponent)
        {
            // The labels object gets the component directly and can be re-bound later through
            // SetComponent. The constructor may run with a null component.
            _Labels = new HierarchicalChartLabelsAppearance(chartComponent);
            // The appearance itself is the owner, as in ResetChartText.
            _ChartText = new ChartTextCollection(this);
        }
        #endregion Constructors

        #region Methods
        /// <summary>
        /// Determines whether any of the appearance properties are serializable.
        /// </summary>
        /// <returns>True if any of the appearance properties are serializable.</returns>
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public override bool ShouldSerialize()
        {
            // Labels is included through ShouldSerializeLabels, so changing only a nested label
            // property still marks the whole appearance as non-default.
            return ( ShouldSerializeAxis() || ShouldSerializeChartText() || ShouldSerializeLabels() || ShouldSerializeOthersCategoryPercent() || ShouldSerializeOthersCategoryText() || ShouldSerializeSort() || ShouldSerializeSpacing());
        }

        /// <summary>
        /// Resets all of the serializable properties of the component appearance.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public virtual void Reset()
        {
            ResetAxis();
            // Replacing the collection discards every text annotation added by the user.
            ResetChartText();
            ResetLabels();
            ResetOthersCategoryPercent();
            ResetOthersCategoryText();
            ResetSort();
            ResetSpacing();
        }
        #endregion Methods

        #region SetComponent

        /// <summary>
        /// Re-associates the appearance instance and any text instances associated with its 
        /// chart text collection instance with the specified chart component.
        /// </summary>
        /// <param name="chartComponent">Chart component to associate with.</param>
        public override void SetComponent(IChartComponent chartComponent)
        {
            // The base component is bound first, then the text collection and labels are
            // re-pointed, so every child shares the same component.
            base.SetComponent(chartComponent);
            // This relies on ChartText being non-null, which holds unless a subclass overrides the
            // getter to return null.
            this.ChartText.ChartComponent = chartComponent;
            this.Labels.SetComponent(chartComponent);
        }

        #endregion // SetComponent
    }
}
