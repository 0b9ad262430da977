using System;
using System.ComponentModel;
using Infragistics.UltraChart.Shared.Styles;
using System.Web.UI;

namespace Infragistics.UltraChart.Resources.Appearance
{
    /// <summary>
    /// Appearance for the PyramidChart component.
    /// </summary>
    public class PyramidChartAppearance : HierarchicalChartAppearance
    {
        #region Fields and Properties

        /// <summary>
        /// This field shadows the base _Axis. Both the getter and setter are overridden, so the
        /// base field keeps its own default and is never read through this type.
        /// </summary>
        private Infragistics.UltraChart.Shared.Styles.HierarchicalChartAxis _Axis = Infragistics.UltraChart.Shared.Styles.HierarchicalChartAxis.HeightWithSlopeConstant;
        /// <summary>
        /// Determines what axis the pyramid chart will be sized by. For <b>PyramidChart</b>, the property has a few different possible values.
        /// </summary>
        /// <seealso cref="HierarchicalChartAxis"/>
        [LocalizedDescription("SR_20062_26")]
        [PersistenceMode(PersistenceMode.Attribute)]
        [DefaultValue(Infragistics.UltraChart.Shared.Styles.HierarchicalChartAxis.HeightWithSlopeConstant)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        [System.ComponentModel.NotifyParentProperty(true)]
        public override HierarchicalChartAxis Axis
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
        protected override bool ShouldSerializeAxis()
        {
            // Overridden so the base default HeightAndRadius is not treated as the default here.
            // Only values other than HeightWithSlopeConstant are serialized.
            return this.Axis != HierarchicalChartAxis.HeightWithSlopeConstant;
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public override void ResetAxis()
        {
            // Overriding the reset keeps HierarchicalChartAppearance.Reset, which calls ResetAxis
            // virtually, from restoring the base default instead of this one.
            this.Axis = Infragistics.UltraChart.Shared.Styles.HierarchicalChartAxis.HeightWithSlopeConstant;
        }

        /// <summary>
        /// Ascending replaces the base default of Descending. DefaultValue, ShouldSerializeSort and
        /// ResetSort must all use Ascending together, or designers will persist the wrong state.
        /// </summary>
        private Infragistics.UltraChart.Shared.Styles.SortStyle _Sort = Infragistics.UltraChart.Shared.Styles.SortStyle.Ascending;
        /// <summary>
        /// Specifies whether the pyramid chart should be sorted in ascending or descending order. This was primarily introduced into the API for <b>PyramidChart3D</b> and
        /// was later made available to <b>PyramidChart</b> because of its potential usefulness.
        /// </summary>
        /// <seealso cref="Infragistics.UltraChart.Shared.Styles.SortStyle"/>
        [PersistenceMode(PersistenceMode.Attribute)]
        [LocalizedDescription("SR_20062_25")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        [System.ComponentModel.NotifyParentProperty(true)]
        [DefaultValue(Infragistics.UltraChart.Shared.Styles.SortStyle.Ascending)]
        public override Infragistics.UltraChart.Shared.Styles.SortStyle Sort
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
        protected override bool ShouldSerializeSort()
        {
            return this.Sort != Infragistics.UltraChart.Shared.Styles.SortStyle.Ascending;
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public override void ResetSort()
        {
            this.Sort = Infragistics.UltraChart.Shared.Styles.SortStyle.Ascending;
        }

        #endregion Fields and Properties

        #region Constructors

        /// <summary>
        /// Constructor.
        /// </summary>
        public PyramidChartAppearance() : this(null)
        {
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="chartComponent">Chart component to associate the appearance instance with.</param>
        public PyramidChartAppearance(IChartComponent chartComponent)
            : base(chartComponent)
        {
        }

        #endregion Constructors
    }
}
