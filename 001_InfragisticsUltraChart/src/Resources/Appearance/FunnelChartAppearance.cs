using System;
using System.ComponentModel;
using System.Web.UI;

namespace Infragistics.UltraChart.Resources.Appearance
{
    /// <summary>
    /// Appearance for the FunnelChart component.
    /// </summary>
    public class FunnelChartAppearance : HierarchicalChartAppearance
    {
        #region Fields and Properties

        /// <summary>
        /// RadiusMin defaults to 0.1, a tenth of the widest radius. For example, with a widest
        /// radius of 200 pixels, the narrow end is 20 pixels.
        /// </summary>
        private double _RadiusMin = 0.1;
        /// <summary>
        /// The ratio of the minimum radius of the funnel chart compared to the funnel's widest radius. The value should be between zero and one.
        /// </summary>
        [DefaultValue(0.1)]
        [System.ComponentModel.NotifyParentProperty(true)]
        [LocalizedDescription("SR_20062_27")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        [PersistenceMode(PersistenceMode.Attribute)]
        public virtual double RadiusMin
        {
            get
            {
                return _RadiusMin;
            }
            set
            {
                // Only the range 0 to 1 is enforced. Nothing here keeps RadiusMin at or below
                // RadiusMax, so the two can be set in either order.
                ValidatePropertyDouble("RadiusMin", value, 0, 1);
                _RadiusMin = value;
                this.UpdateAll(false, true);
            }
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected virtual bool ShouldSerializeRadiusMin()
        {
            // Compares the double exactly against the literal 0.1, the same value used by
            // DefaultValue(0.1) and ResetRadiusMin, so the default round-trips without
            // serialization.
            return this.RadiusMin != 0.1;
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public virtual void ResetRadiusMin()
        {
            this.RadiusMin = 0.1;
        }

        private double _RadiusMax = 1;
        /// <summary>
        /// The ratio of the maximum radius of the funnel chart compared to the funnel's widest radius. The value should be between zero and one.
        /// </summary>
        [DefaultValue(1d)]
        [System.ComponentModel.NotifyParentProperty(true)]
        [PersistenceMode(PersistenceMode.Attribute)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        [LocalizedDescription("SR_20062_28")]
        public virtual double RadiusMax
        {
            get
            {
                return _RadiusMax;
            }
            set
            {
                ValidatePropertyDouble("RadiusMax", value, 0, 1);
                _RadiusMax = value;
                this.UpdateAll(false, true);
            }
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected virtual bool ShouldSerializeRadiusMax()
        {
            return this.RadiusMax != 1;
        }
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public virtual void ResetRadiusMax()
        {
            this.RadiusMax = 1;
        }

        #endregion Fields and Properties

        #region Constructors

        /// <summary>
        /// Constructor.
        /// </summary>
        public FunnelChartAppearance() : this(null)
        {
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="chartComponent">Chart component to associate the appearance instance with.</param>
        public FunnelChartAppearance(IChartComponent chartComponent)
            : base(chartComponent)
        {
        }

        #endregion Constructors

        #region Methods
        /// <summary>
        /// Determine whether any of the appearance properties are serializable.
        /// </summary>
        /// <returns>True if any of the appearance properties are serializable.</returns>
        public override bool ShouldSerialize()
        {
            // Calls the base first so that Axis, Sort, Spacing, Labels, ChartText and the
            // others-category settings are included along with the radii.
            return (base.ShouldSerialize() || ShouldSerializeRadiusMax() || ShouldSerializeRadiusMin());                
        }

        /// <summary>
        /// Resets all of the serializable properties of the component appearance.
        /// </summary>
        public override void Reset()
        {
            // The base Reset runs through virtual ResetX calls, so subclass overrides of Axis and
            // Sort apply before the radii are restored.
            base.Reset();

            ResetRadiusMax();
            ResetRadiusMin();
        }
        #endregion Methods
    }
}
