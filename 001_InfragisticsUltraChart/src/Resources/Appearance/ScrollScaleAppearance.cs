using System;

using System.ComponentModel;
using Infragistics.UltraChart.Resources;

namespace Infragistics.UltraChart.Resources.Appearance
{
    /// <summary>
    /// Defines the appearance of a scrollbar or scale.
    /// </summary>
	public partial class ScrollScaleAppearance : AppearanceHelper, ICloneable
	{


		/// <summary>
		/// These constants also feed the DefaultValue attributes, so changing one changes both the
		/// initial value and what designers treat as the default.
		/// </summary>
		private const int WIDTH_DEFAULT = 15;
		private const int HEIGHT_DEFAULT = 10;


		private const bool VISIBLE_DEFAULT = false;

        private int sbWidth		= WIDTH_DEFAULT;
		private int sbHeight	= HEIGHT_DEFAULT;
        private bool sbVisible  = VISIBLE_DEFAULT;
		/// <summary>
		/// Scroll starts at 0 and Scale at 1, the two ends of their 0 to 1 ranges. The
		/// ShouldSerialize checks below rely on these starting values.
		/// </summary>
		private double _Scroll	= 0.0;
		private double _Scale	= 1.0;

		/// <summary>
		/// Constructor
		/// </summary>
		public ScrollScaleAppearance()
		{
		}

		/// <summary>
		/// Contructor with parent
		/// </summary>
		/// <param name="parent"></param>
		/// <param name="property"></param>
		public ScrollScaleAppearance(ChartAppearance parent, string property) : base(parent, property)
		{
		}
		
        
        /// <summary>
        /// Gets/Sets the width of the scrollbar.
        /// </summary>
        [NotifyParentProperty(true)]
        [DefaultValue(WIDTH_DEFAULT)]
		[LocalizedDescription("SR_241")]
		public int Width
		{
			get
			{
				return sbWidth;
			}
			set
			{
				sbWidth = value;
				UpdateParentProperty();
			}
		}

		/// <summary>
		/// Indicates that the container should serialize this data
		/// </summary>
		/// <returns></returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		protected virtual bool ShouldSerializeWidth()
		{
			return Width != WIDTH_DEFAULT;

		}

		/// <summary>
		/// resets property
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public virtual void ResetWidth()
		{
			Width = WIDTH_DEFAULT;
		}

        
        /// <summary>
        /// Gets/Sets the height of the scrollbar.
        /// </summary>
        [NotifyParentProperty(true)]
        [DefaultValue(HEIGHT_DEFAULT)]
		[LocalizedDescription("SR_242")]
		public int Height
		{
			get
			{
				return sbHeight;
			}
			set
			{
				sbHeight = value;
				UpdateParentProperty();
			}
		}

		/// <summary>
		/// Indicates that the container should serialize this data
		/// </summary>
		/// <returns></returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		protected virtual bool ShouldSerializeHeight()
		{
			return Height != HEIGHT_DEFAULT;

		}

		/// <summary>
		/// resets property 
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public virtual void ResetHeight()
		{
			Height = HEIGHT_DEFAULT;
		}
		
        
        /// <summary>
        /// Gets/Sets whether or not the scrollbar is visible
        /// </summary>
        [NotifyParentProperty(true)]
        [DefaultValue(VISIBLE_DEFAULT)]
		[LocalizedDescription("SR_243")]
		public bool Visible
		{
			get
			{
				return sbVisible;
			}
			set
			{
				sbVisible = value;
				UpdateParentProperty();
			}
		}

		/// <summary>
		/// resets property
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public virtual void ResetVisible()
		{
			Visible = VISIBLE_DEFAULT;
		}





		/// <summary>
		/// Specifies how far into the scroll area the thumb button should be placed in a scrollbar axis
		/// </summary>
		[LocalizedDescription("SR_262")]
		public virtual double Scroll
		{
			get
			{
				return _Scroll;
			}
			set
			{
				// Limited to 0 to 1 as a fraction of the scroll area. For example, 0.5 places the
				// thumb halfway.
				ValidatePropertyDouble("Scroll", value, 0, 1);
				_Scroll = value;
				UpdateParentProperty();
			}
		}

		/// <summary>
		/// Indicates if Scroll should be persisted.
		/// </summary>
		/// <returns>True if ScrollThumbScale is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		protected bool ShouldSerializeScroll()
		{			
			// Scroll cannot go below 0, so greater than 0 means the same as differing from the
			// default of 0.
			return (_Scroll > 0);
		}

		/// <summary>
		/// Reset the Scroll.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		protected void ResetScroll()
		{			
			Scroll = 0.0;
		}

		/// <summary>
		/// Specifies the thumb scroll size in a scrollbar axis
		/// </summary>
		[LocalizedDescription("SR_263")]
		public virtual double Scale
		{
			get
			{
				return _Scale;
			}
			set
			{
				// The thumb size is a fraction from 0 to 1, and 1 is the default.
				ValidatePropertyDouble("Scale", value, 0, 1);
				_Scale = value;
				UpdateParentProperty();
			}
		}

		/// <summary>
		/// Indicates if Scale should be persisted.
		/// </summary>
		/// <returns>True if ScrollThumbScale is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		protected bool ShouldSerializeScale()
		{			
			// Scale cannot exceed 1, so less than 1 means the same as differing from the default
			// of 1.
			return (_Scale < 1.0);
		}

		/// <summary>
		/// Reset the ScrollScale.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		protected void ResetScale()
		{			
			Scale = 1;
		}

        /// <summary>
        /// Explicit implementation.
        /// </summary>
        /// <returns></returns>
        object ICloneable.Clone()
		{
			return Clone();
		}

		/// <summary>
		/// Returns a copy of this instance of the ScrollScaleAppearance object.
		/// </summary>
		/// <returns></returns>
		public ScrollScaleAppearance Clone()
		{
			// The copy is built with the same parent and property name, so it reports changes to
			// the same parent.
			ScrollScaleAppearance newAps = new ScrollScaleAppearance(this.parentAppearance, this.appearanceProperty);
			newAps.component = this.component;
			// Values are copied through the properties, so Scale and Scroll are validated again
			// and each assignment calls UpdateParentProperty.
			newAps.Height = this.Height;
			newAps.Scale = this.Scale;
			newAps.Scroll = this.Scroll;
			newAps.Visible = this.Visible;
			newAps.Width = this.Width;
			return newAps;
		}

        /// <summary>
        /// Indicates that the container should serialize this data
        /// </summary>
        /// <returns></returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		virtual public bool ShouldSerialize()
		{			
			return
				this.ShouldSerializeScale()		||
				this.ShouldSerializeScroll()	||
				this.ShouldSerializeWidth()		||
				this.ShouldSerializeHeight()	||
				this.ShouldSerializeVisible();
		}

		/// <summary>
		/// Reset things to their original form
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		virtual public void Reset()
		{
			// Each reset goes through its property, so the parent is notified once per setting.
			ResetScale();
			ResetScroll();
			
			ResetWidth();
			ResetHeight();
			ResetVisible();
			
		}
	}
}
