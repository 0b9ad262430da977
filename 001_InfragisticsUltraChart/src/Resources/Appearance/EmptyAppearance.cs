using System;
using System.ComponentModel;

using Infragistics.UltraChart.Shared.Styles;
using Infragistics.UltraChart.Core.Primitives;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// This class stores appearance properties to affect empty results.
	/// </summary>
	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class EmptyAppearance : ChartAppearance
	{

		// internal (private) members for the properties
		private const string DEFAULT_TEXT = "Empty";
		private PointStyle _pointStyle;
		private PaintElement _pointPE;
		private LineStyle _lineStyle;
		private PaintElement _pE;
		private bool _enableLineStyle = false;
		private bool _enablePE = false;
		private bool _enablePoint = false;
		private string _text = EmptyAppearance.DEFAULT_TEXT;
		private bool _showInLegend = false;
		private LegendEmptyDisplayType _LegendDisplayType = LegendEmptyDisplayType.PE;

		/// <summary>
		/// The static method used to initialize a potential default object for this type.
		/// </summary>
		/// <param name="parent">The appearance this property will be a member of.</param>
		/// <returns>The paint element used to provide the empty measurements.</returns>
		public static PaintElement GetDefaultPE( EmptyAppearance parent )
		{
			// A new PaintElement is built on every call, so each caller gets its own default that
			// it can compare against or assign.
			return new PaintElement( parent, "PE" );
		}

		/// <summary>
		/// The static method used to initialize a potential default object for this type.
		/// </summary>
		/// <param name="parent">The appearance this property will be a member of.</param>
		/// <returns>The Ppint paint element used to provide the empty measurements.</returns>
		public static PaintElement GetDefaultPointPE( EmptyAppearance parent )
		{
			return new PaintElement( parent, "PointPE" );
		}

		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="component"></param>
		public EmptyAppearance(IChartComponent component)
			: base(component)
		{
			// Every property setter below calls UpdateAll. This flag holds those updates back
			// while defaults are built, and must be cleared again at the end of the constructor.
			this.SetNoUpdate( true );

			// The line style is created here and tied to the component, so LineStyle is never null
			// once construction ends.
			this.LineStyle = new LineStyle();
			this.LineStyle.SetComponent(component);

			// PointPE and PE are created through the same factories that ShouldSerializePointPE
			// and ShouldSerializePE compare against, so a new instance reports nothing to
			// serialize.
			this.PointPE = EmptyAppearance.GetDefaultPointPE( this );
			this.PE = EmptyAppearance.GetDefaultPE( this );
			// PointStyle is assigned to its field rather than through the property. This is the
			// only object in the constructor that does not go through a setter.
			_pointStyle = new PointStyle(this, "PointStyle", component);
			this.SetNoUpdate( false );
		}

		/// <summary>
		/// The PointStyle structure defines the empty point.  Note this defines the empty point for the entire chart regardless of the structure used.
		/// </summary>
		[TypeConverter(typeof(ExpandableObjectConverter))]
		[LocalizedDescription("SR_1054")]
		[NotifyParentProperty(true)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[System.Web.UI.PersistenceMode( System.Web.UI.PersistenceMode.InnerProperty)]
		public PointStyle PointStyle 
		{
			get {return _pointStyle;}
			set 
			{
				_pointStyle = value;
				UpdateAll(false,true);
			}
		}

		/// <summary>
		/// This method indicates whether to display the PointStyle property.
		/// </summary>
		/// <returns></returns>
		[EditorBrowsable( EditorBrowsableState.Never )]
		protected bool ShouldSerializePointStyle()
		{
			// The decision is left to the PointStyle itself, so it is written only when one of its
			// own values differs from its defaults.
			return this.PointStyle.ShouldSerialize();
		}

		/// <summary>
		/// Resets the PointStyle property to its default state.
		/// </summary>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public void ResetPointStyle( )
		{
			// The existing PointStyle is reset in place, so other code that holds a reference to
			// it sees the reset values.
			this.PointStyle.Reset( );
		}

		/// <summary>
		/// The paint element for this object that contains the measurements to use for the empty point.
		/// </summary>
		[LocalizedDescription("SR_1055")]
		[NotifyParentProperty(true)]
		[System.Web.UI.PersistenceMode( System.Web.UI.PersistenceMode.InnerProperty)]
		[DesignerSerializationVisibility( DesignerSerializationVisibility.Visible)]
		public PaintElement PointPE 
		{
			get 
			{
				return _pointPE;
			}
			set 
			{
				_pointPE = value;
				UpdateAll(false,true);
			}
		}

		/// <summary>
		/// This method indicates whether to display the PointPE property.
		/// </summary>
		/// <returns></returns>
		[EditorBrowsable( EditorBrowsableState.Never )]
		protected bool ShouldSerializePointPE()
		{
			// The current element is compared with a freshly built default by Match, not by
			// reference. A replaced element that happens to equal the default is therefore not
			// written.
			return !this.PointPE.Match( EmptyAppearance.GetDefaultPointPE(this) );
		}

		/// <summary>
		/// Resets the PointPE to its default state.
		/// </summary>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public void ResetPointPE( )
		{
			// A new default element replaces the old one rather than resetting it. Code that still
			// holds the previous PointPE keeps its old values.
			this.PointPE = EmptyAppearance.GetDefaultPointPE(this);
		}

		/// <summary>
		/// The line style used for the empty appearance.
		/// </summary>
		[DesignerSerializationVisibility( DesignerSerializationVisibility.Content)]
		[NotifyParentProperty(true)]
		[LocalizedDescription("SR_1056")]
		[TypeConverter(typeof(ExpandableObjectConverter))]
		[System.Web.UI.PersistenceMode( System.Web.UI.PersistenceMode.InnerProperty)]
		public LineStyle LineStyle 
		{
			get 
			{
				return _lineStyle;
			}
			set 
			{
				_lineStyle = value;
				UpdateAll(false,true);
			}
		}

		/// <summary>
		/// This method instructs the desinger on whether to serialize this object in the InitializeComponent method or not.
		/// </summary>
		/// <returns></returns>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		protected bool ShouldSerializeLineStyle()
		{
			// Serialization depends only on the line style's own ShouldSerialize. EnableLineStyle
			// is checked separately.
			return this.LineStyle.ShouldSerialize();
		}

		/// <summary>
		/// This method allows the designer to reset this object to its default state.
		/// </summary>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public void ResetLineStyle()
		{
			// The line style is reset in place, unlike PE and PointPE, which are replaced.
			this.LineStyle.Reset();
		}

		/// <summary>
		/// The paint element for this appearance. This contains the Structure and Material details for the empty appearance.
		/// </summary>
		[LocalizedDescription("SR_1057")]
		[NotifyParentProperty(true)]
		[System.Web.UI.PersistenceMode( System.Web.UI.PersistenceMode.InnerProperty)]
		[DesignerSerializationVisibility( DesignerSerializationVisibility.Visible)]
		public PaintElement PE 
		{
			get 
			{
				return _pE;
			}
			set 
			{
				_pE = value;
				UpdateAll(false,true);
			}
		}

		/// <summary>
		/// This method instructs the designer whether to serialize this PE object in the InitializeComponent or not.
		/// </summary>
		/// <returns></returns>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		protected bool ShouldSerializePE()
		{
			// As with PointPE, equality with a freshly built default is judged by Match.
			return !this.PE.Match( EmptyAppearance.GetDefaultPE(this) );
		}

		/// <summary>
		/// This method allows the designer ot reset the object to its default state.
		/// </summary>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public void ResetPE()
		{
			// The old PE instance is replaced, not reset, and the setter triggers an update.
			this.PE = EmptyAppearance.GetDefaultPE(this);
		}

		/// <summary>
		/// Determines whether this instance of the property is used or not
		/// </summary>
		[DefaultValue( false )]
		[LocalizedDescription("SR_1058")]
		[NotifyParentProperty(true)]
		[System.Web.UI.PersistenceMode( System.Web.UI.PersistenceMode.Attribute)]
		[DesignerSerializationVisibility( DesignerSerializationVisibility.Visible)]
		public bool EnableLineStyle 
		{
			get 
			{
				return _enableLineStyle;
			}
			set 
			{
				_enableLineStyle = value;
				UpdateAll(false,true);
			}
		}

		/// <summary>
		/// This method instructs the designer whether to write this object to the InitializeComponent method or not.
		/// </summary>
		/// <returns></returns>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		protected bool ShouldSerializeEnableLineStyle()
		{
			// The default is false, so the property is written only when it is true.
			return this.EnableLineStyle;
		}

		/// <summary>
		/// This method allows the designer to reset the object to its default state.
		/// </summary>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public void ResetEnableLineStyle()
		{
			this.EnableLineStyle = false;
		}

		/// <summary>
		/// Determines whether this instance of the appearance is used or not.
		/// </summary>
		[DefaultValue( false )]
		[LocalizedDescription("SR_1059")]
		[NotifyParentProperty(true)]
		[System.Web.UI.PersistenceMode( System.Web.UI.PersistenceMode.Attribute)]
		[DesignerSerializationVisibility( DesignerSerializationVisibility.Visible)]
		public bool EnablePE 
		{
			get 
			{
				return _enablePE;
			}
			set 
			{
				_enablePE = value;
				UpdateAll(false,true);
			}
		}

		/// <summary>
		/// This instructs the designer whether to write this instance as an InitializeComponent property or not.
		/// </summary>
		/// <returns></returns>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		protected bool ShouldSerializeEnablePE()
		{
			return this.EnablePE;
		}

		/// <summary>
		/// This method allows the designer to reset the object to its default state.
		/// </summary>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public void ResetEnablePE()
		{
			this.EnablePE = false;
		}

		/// <summary>
		/// Determines whether this instance of the appearance is used or not.
		/// </summary>
		[DefaultValue( false )]
		[LocalizedDescription("SR_1060")]
		[NotifyParentProperty(true)]
		[System.Web.UI.PersistenceMode( System.Web.UI.PersistenceMode.Attribute)]
		[DesignerSerializationVisibility( DesignerSerializationVisibility.Visible)]
		public bool EnablePoint 
		{
			get 
			{
				return _enablePoint;
			}
			set 
			{
				_enablePoint = value;
				UpdateAll(false,true);
			}
		}

		/// <summary>
		/// This method instructs the designer whether to write this property to the InitializeComponent method or not.
		/// </summary>
		/// <returns></returns>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		protected bool ShouldSerializeEnablePoint()
		{
			return this.EnablePoint;
		}

		/// <summary>
		/// This method allows the designer to reset this object to its default state.
		/// </summary>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public void ResetEnablePoint()
		{
			this.EnablePoint = false;
		}

		/// <summary>
		/// The body of the text for the empty result.
		/// </summary>
		[DefaultValue( EmptyAppearance.DEFAULT_TEXT )]
		[LocalizedDescription("SR_1081")]
		[NotifyParentProperty(true)]
		[System.Web.UI.PersistenceMode( System.Web.UI.PersistenceMode.Attribute)]
		[DesignerSerializationVisibility( DesignerSerializationVisibility.Visible)]
		public string Text 
		{
			get 
			{
				return _text;
			}
			set 
			{
				_text = value;
				UpdateAll( false, true );
			}
		}

		/// <summary>
		/// Instructs the designer whether to write this property to the InitializeComponent method or not.
		/// </summary>
		/// <returns></returns>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		protected bool ShouldSerializeText()
		{
			// This is an ordinal string comparison, so any change of case or spacing counts as
			// non-default. A null Text also differs from the default and is written.
			return this.Text != EmptyAppearance.DEFAULT_TEXT;
		}

		/// <summary>
		/// This method allows the designer to reset this object to its default state.
		/// </summary>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public void ResetText()
		{
			this.Text = EmptyAppearance.DEFAULT_TEXT;
		}

		/// <summary>
		/// Determines whether to display empty elements in the legend or to display them as not having a legend entry.
		/// </summary>
		[DesignerSerializationVisibility( DesignerSerializationVisibility.Visible)]
		[DefaultValue( false )]
		[LocalizedDescription("SR_1062")]
		[NotifyParentProperty(true)]
		[System.Web.UI.PersistenceMode( System.Web.UI.PersistenceMode.Attribute)]
		public bool ShowInLegend 
		{
			get 
			{
				return _showInLegend;
			}
			set 
			{
				_showInLegend = value;
				this.UpdateAll( false, true );
			}
		}
		#region ShowInLegend
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		protected bool ShouldSerializeShowInLegend()
		{
			return this.ShowInLegend;
		}
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public void ResetShowInLegend()
		{
			this.ShowInLegend = false;
		}
		#endregion //ShowInLegend

		/// <summary>
		/// Determines how to represent the empty entry in the legend
		/// </summary>
		[NotifyParentProperty(true)]
		[System.Web.UI.PersistenceMode( System.Web.UI.PersistenceMode.Attribute)]
		[DesignerSerializationVisibility( DesignerSerializationVisibility.Visible)]
		[DefaultValue( LegendEmptyDisplayType.PE )]
		public LegendEmptyDisplayType LegendDisplayType
		{
			get
			{
				return this._LegendDisplayType;
			}
			set
			{
				this._LegendDisplayType = value;
				this.UpdateAll(false, true);
			}
		}

		#region LegendDisplayType

		/// <summary>
		/// This method instructs the Designer whether to write this object to the InitializeComponent or not.
		/// </summary>
		/// <returns></returns>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		protected bool ShouldSerializeLegendDisplayType( )
		{
			// PE is the default display type. The same value appears in the DefaultValue
			// attribute, the field initializer and the reset method, and all of them must stay in
			// step.
			return LegendDisplayType != LegendEmptyDisplayType.PE;
		}
		/// <summary>
		/// This method allows the designer to reset the object to its default state.
		/// </summary>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		protected void ResetLegendDisplayType( )
		{
			LegendDisplayType = LegendEmptyDisplayType.PE;
		}
		#endregion //LegendDisplayType

		#region GetPointSet

		internal PointSet GetPointSet(DataPoint[] points)
		{
			PointSet pointSet;

			// Character icons are drawn from a font and a character. Every other icon uses the
			// icon kind and its size.
			if (PointStyle.Icon == PointIcon.Character)
			{
				pointSet = new PointSet(points, PointStyle.CharacterFont, PointStyle.Character);
			}
			else
			{
				pointSet = new PointSet( points, PointStyle.Icon, PointStyle.IconSize );
			}

			// A clone is used so that changes the point set makes to its paint element do not
			// reach PointPE.
			pointSet.PE = this.PointPE.Clone();

			return pointSet;
		}


		#endregion GetPointSet

		#region Should serialize/Reset
		
		/// <summary>
		/// This method instructs the Designer whether to write this object to the InitializeComponent or not.
		/// </summary>
		/// <returns></returns>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public bool ShouldSerialize( )
		{
			// This is true if any single setting differs from its default. The checks
			// short-circuit, so the order affects only how much work is done.
			return this.ShouldSerializeEnableLineStyle() ||
				this.ShouldSerializeEnablePE() ||
				this.ShouldSerializeEnablePoint() ||
				this.ShouldSerializeLineStyle() ||
				this.ShouldSerializePE() ||
				this.ShouldSerializePointPE() ||
				this.ShouldSerializePointStyle() ||
				this.ShouldSerializeShowInLegend() ||
				this.ShouldSerializeText() ||
				this.ShouldSerializeLegendDisplayType();
		}

		/// <summary>
		/// This method allows the designer to reset the object to its default state.
		/// </summary>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public void Reset()
		{
			// Each reset goes through the property setters or the nested objects' own Reset, so
			// UpdateAll may run once per step.
			this.ResetEnableLineStyle();
			this.ResetEnablePE();
			this.ResetEnablePoint();
			this.ResetLineStyle();
			// PE and PointPE are replaced with new default instances, while LineStyle and
			// PointStyle are reset in place.
			this.ResetPE();
			this.ResetPointPE();
			this.ResetPointStyle();
			this.ResetShowInLegend();
			this.ResetText();
			this.ResetLegendDisplayType();
		}
		#endregion //Should Serialize/Reset
	}
}
