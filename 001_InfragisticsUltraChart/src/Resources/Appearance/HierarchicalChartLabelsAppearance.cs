namespace Infragistics.UltraChart.Resources.Appearance
{
	using System.Drawing;
	using System.Web.UI;
	using System.ComponentModel;
	using System.ComponentModel.Design;

	using Infragistics.UltraChart.Shared.Styles;
	using Infragistics.UltraChart.Resources.Appearance;


	/// <summary>
	/// HierarchicalChartLabelsAppearance
	/// </summary>
	[TypeConverter(typeof(System.ComponentModel.ExpandableObjectConverter))]
	public class HierarchicalChartLabelsAppearance : ChartAppearance
	{
		#region Constructor
		
			/// <summary>
			/// Passes a null component, so the nested label and leader line styles start unattached
			/// until SetComponent is called.
			/// </summary>
			public HierarchicalChartLabelsAppearance() : this(null)
			{
			}

			public HierarchicalChartLabelsAppearance(IChartComponent chartComponent) : base(chartComponent)
			{
				// Both nested style objects are built here rather than at their declarations, so
				// they exist before SetComponent below is called on them.
				_LabelStyle = new LabelStyle( );

				_LeaderLineStyle = new LineStyle( ); 

				// The nested styles are given the same component as this object, so changes to
				// them are reported to the same chart.
				LabelStyle.SetComponent( chartComponent );

				LeaderLineStyle.SetComponent( chartComponent );
			}
		
		#endregion //Constructor
	
		#region Data Members
		
			/// <summary>
			/// Default label text: the item label, a colon and the percent value followed by a
			/// percent sign. The DefaultValue attribute and ShouldSerializeFormatString both
			/// compare against this constant, so changing it changes what the designer saves.
			/// </summary>
			private const string FORMATSTRING_DEFAULT		    = "<ITEM_LABEL>: <PERCENT_VALUE>%";

			private string                                      _FormatString         = FORMATSTRING_DEFAULT;
			private FunnelLabelLocation                         _Location			  = FunnelLabelLocation.Right;

			private int                                         _LeaderLineThickness  = 1;
			private System.Drawing.Color                        _LeaderLineColor      = Color.Empty;

			private LineStyle									_LeaderLineStyle;

			private LabelStyle									_LabelStyle;
		
			private System.Drawing.Color                   _FontColor		       = Color.Black;

        	private bool _Visible = true;

		#endregion // Data Members
		
		#region Properties

			#region FormatString

				/// <summary>
				/// A string that contains entity keywords, which cause a predefined value to be inserted into the label in its place when the chart is rendered. The following entity tokens are supported: &lt;ITEM_LABEL&gt;, &lt;PERCENT_VALUE&gt;, &lt;DATA_VALUE&gt;. The default value is &lt;ITEM_LABEL&gt;: &lt;PERCENT_VALUE&gt;%
				/// </summary>
				[LocalizedDescription("SR_20062_36")]
				[DefaultValue(FORMATSTRING_DEFAULT)]
				[NotifyParentProperty(true)]
				public virtual string FormatString
				{
					get
					{
						return _FormatString;
					} 
					set
					{
						_FormatString = value;

						// Every setter here calls UpdateAll(false, true) after storing the new
						// value, so the chart always sees the new value when it refreshes.
						this.UpdateAll(false, true);
					}
				}

				/// <summary>
				/// Returns true if this object should be persisted.
				/// </summary>
				/// <returns>True if not the default value</returns>
				[EditorBrowsable(EditorBrowsableState.Never)]
				protected virtual bool ShouldSerializeFormatString() 
				{
					// This is an ordinary string comparison, so any text that differs from the
					// default, including an empty string or null, is saved.
					return (this.FormatString != HierarchicalChartLabelsAppearance.FORMATSTRING_DEFAULT);
				}
		
				/// <summary>
				/// Resets this object to its default value.
				/// </summary>
				[EditorBrowsableAttribute(EditorBrowsableState.Never)]
				public virtual void ResetFormatString()
				{
					this.FormatString = HierarchicalChartLabelsAppearance.FORMATSTRING_DEFAULT;
				}

			#endregion FormatString

			#region Location

				/// <summary>
				/// A FunnelLabelLocation value that determines the location of the item labels relative to the chart. The default value is FunnelLabelLocation.Right.
				/// </summary>
				[NotifyParentProperty(true)]
				[LocalizedDescription("SR_20062_42")]
				[DefaultValue(FunnelLabelLocation.Right)]
				public virtual FunnelLabelLocation Location
				{
					get
					{
						return this._Location; 
					} 
					set
					{
						this._Location = value; 

						this.UpdateAll(false, true);
					}
				}

				/// <summary>
				/// Returns true if this object should be persisted.
				/// </summary>
				/// <returns>True if not the default value</returns>
				[EditorBrowsableAttribute(EditorBrowsableState.Never)]
				protected virtual bool ShouldSerializeLocation() 
				{
					return (this.Location != FunnelLabelLocation.Right);
				}
		
				/// <summary>
				/// Resets this object to its default value.
				/// </summary>
				[EditorBrowsableAttribute(EditorBrowsableState.Never)]
				public virtual void ResetLocation()
				{
					this.Location = FunnelLabelLocation.Right;
				}

			#endregion Location

			#region LeaderLineThickness

				/// <summary>
				/// An integer that determines the thickness of the leader lines. The default value is 1.
				/// </summary>
				[LocalizedDescription("SR_20062_43")]
				[NotifyParentProperty(true)]
				[DefaultValue(1)]
				public virtual int LeaderLineThickness
				{
					get
					{
						return this._LeaderLineThickness;
					}
					set
					{
						// Values outside 0 to 500 are rejected before the field changes, so a
						// failed set leaves the old thickness in place and skips the update. A
						// thickness of 0 is allowed.
						ValidatePropertyInt("LeaderLineThickness", value, 0, 500);

						this._LeaderLineThickness = value; 

						this.UpdateAll(false, true);
					}
				}

				/// <summary>
				/// Returns true if this object should be persisted.
				/// </summary>
				/// <returns>True if not the default value</returns>
				[EditorBrowsableAttribute(EditorBrowsableState.Never)]
				protected virtual bool ShouldSerializeLeaderLineThickness() 
				{
					return (this.LeaderLineThickness != 1);
				}
		
				/// <summary>
				/// Resets this object to its default value.
				/// </summary>
				[EditorBrowsableAttribute(EditorBrowsableState.Never)]
				public virtual void ResetLeaderLineThickness()
				{
					this.LeaderLineThickness = 1;
				}

			#endregion LeaderLineThickness

			#region LeaderLineStyle

				/// <summary>
				/// An object where a LineCapStyle value determines the shape of the leader line endpoints, and a LineDrawStyle determines the appearance of the leader line as either solid, dotted, or dashed.
				/// </summary>
				[NotifyParentProperty(true)]
				[PersistenceMode(PersistenceMode.InnerProperty)]
				[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
				[LocalizedDescription("SR_20062_44")]
				public virtual LineStyle LeaderLineStyle
				{
					get
					{
						return this._LeaderLineStyle;
					}
					set
					{
						// Whatever object is assigned here is stored as is, including null, and it
						// is not passed to SetComponent. The ShouldSerialize and Reset methods for
						// this property call members on it, so they need a non-null object.
						this._LeaderLineStyle = value; 

						this.UpdateAll(false, true);
					}
				}

				/// <summary>
				/// Returns true if this object should be persisted.
				/// </summary>
				/// <returns>True if not the default value</returns>
				[EditorBrowsableAttribute(EditorBrowsableState.Never)]
				protected virtual bool ShouldSerializeLeaderLineStyle() 
				{
					// Whether this is saved depends on the LineStyle object itself, because the
					// property has no DefaultValue attribute.
					return this.LeaderLineStyle.ShouldSerialize( );
				}
		
				/// <summary>
				/// Resets this object to its default value.
				/// </summary>
				[EditorBrowsableAttribute(EditorBrowsableState.Never)]
				public virtual void ResetLeaderLineStyle()
				{
					// Reset works on the existing object rather than replacing it, so other code
					// holding this LineStyle sees the reset values.
					this.LeaderLineStyle.Reset( );
				}

			#endregion LeaderLineStyle

			#region LeaderLineColor
		
				/// <summary>
				/// A Color value that determines the color of the leader lines. If an empty color is set, i.e. Color.Empty is set, then the leader lines will be the color of its series. If a value other than Color.Empty is set, then that color will be used irrespective of the series' colors. The default value is Color.Empty.
				/// </summary>
				[LocalizedDescription("SR_20062_37")]
				[NotifyParentProperty(true)]
				[DefaultValue(typeof(Color), "")]
				public virtual Color LeaderLineColor
				{
					get
					{
						return this._LeaderLineColor;
					} 
					set
					{
						this._LeaderLineColor = value; 

						this.UpdateAll(false, true);
					}
				}

				/// <summary>
				/// Returns true if this object should be persisted.
				/// </summary>
				/// <returns>True if not the default value</returns>
				[EditorBrowsableAttribute(EditorBrowsableState.Never)]
				protected virtual bool ShouldSerializeLeaderLineColor() 
				{
					// Color.Empty means the leader line takes the color of its series, so only a
					// real color is saved.
					return this.LeaderLineColor != Color.Empty;
				}
		
				/// <summary>
				/// Resets this object to its default value.
				/// </summary>
				[EditorBrowsableAttribute(EditorBrowsableState.Never)]
				public virtual void ResetLeaderLineColor()
				{
					this.LeaderLineColor = Color.Empty;
				}

			#endregion LeaderLineColor

			#region FunnelLabelStyle

				/// <summary>
				/// A LabelStyle object that determines the appearance of the labels.
				/// </summary>
				[NotifyParentProperty(true)]
				[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
				[PersistenceMode(PersistenceMode.InnerProperty)]
				[LocalizedDescription("SR_20062_45")]
				public virtual LabelStyle LabelStyle
				{
					get
					{
						return this._LabelStyle;
					}
					set
					{
						// The replacement LabelStyle is not passed to SetComponent, unlike the one
						// made in the constructor. SetComponent on this class attaches it later.
						this._LabelStyle = value;

						this.UpdateAll(false, true);
					}
				}

				/// <summary>
				/// Returns true if this object should be persisted.
				/// </summary>
				/// <returns>True if not the default value</returns>
				[EditorBrowsableAttribute(EditorBrowsableState.Never)]
				protected virtual bool ShouldSerializeLabelStyle() 
				{
					return this.LabelStyle.ShouldSerialize( );
				}
		
				/// <summary>
				/// Resets this object to its default value.
				/// </summary>
				[EditorBrowsableAttribute(EditorBrowsableState.Never)]
				public virtual void ResetLabelStyle()
				{
					this.LabelStyle.Reset( );
				}

			#endregion FunnelLabelStyle

			#region FontColor

				/// <summary>
				/// A Color value that determines the appearance of the labels. The default value is Color.Black.
				/// </summary>
				[LocalizedDescription("SR_20062_46")]
				[NotifyParentProperty(true)]
				[DefaultValue(typeof(Color), "Black")]
				public virtual Color FontColor
				{
					get
					{
						return this._FontColor;
					} 
					set
					{
						this._FontColor = value;

						this.UpdateAll(false, true);
					}
				}

				/// <summary>
				/// Returns true if this object should be persisted.
				/// </summary>
				/// <returns>True if not the default value</returns>
				[EditorBrowsableAttribute(EditorBrowsableState.Never)]
				protected virtual bool ShouldSerializeFontColor() 
				{
					return (this.FontColor != Color.Black);
				}
		
				/// <summary>
				/// Resets this object to its default value.
				/// </summary>
				[EditorBrowsableAttribute(EditorBrowsableState.Never)]
				public virtual void ResetFontColor()
				{
					this.FontColor = Color.Black;
				}

			#endregion FontColor
	
			#region Visible

				/// <summary>
				/// A boolean that determines whether the labels are displayed. The default value is true.
				/// </summary>
				[DefaultValue(true)]
				[LocalizedDescription("SR_20062_35")]
				[NotifyParentProperty(true)]
				public virtual bool Visible
				{
					get
					{
						return this._Visible; 
					} 
					set
					{
						this._Visible = value; 

						this.UpdateAll(false, true);
					}
				}

				/// <summary>
				/// Returns true if this object should be persisted.
				/// </summary>
				/// <returns>True if not the default value</returns>
				[EditorBrowsableAttribute(EditorBrowsableState.Never)]
				protected virtual bool ShouldSerializeVisible() 
				{
					// Visible defaults to true, so it is only saved when the labels are hidden.
					return (!this.Visible);
				}
		
				/// <summary>
				/// Resets this object to its default value.
				/// </summary>
				[EditorBrowsableAttribute(EditorBrowsableState.Never)]
				public virtual void ResetVisible()
				{
					this.Visible = true;
				}

			#endregion Visible 
		
			#region Base Class Overrides

				/// <summary>
				/// Sets the component associated with this object.
				/// </summary>
				public override void SetComponent( IChartComponent chartComponent )
				{
					// The base component is set first, then the same component is passed to both
					// nested styles so all three stay on one chart.
					base.SetComponent( chartComponent );

					this.LeaderLineStyle.SetComponent( chartComponent );

					this.LabelStyle.SetComponent( chartComponent );
				}

			#endregion // Base Class Overrides

		#endregion //Properties

		#region Public Methods

			/// <summary>
			/// Determines if this object needs persisting.
			/// </summary>
			/// <returns>True if any properties need persisting.</returns>
			[EditorBrowsableAttribute(EditorBrowsableState.Never)]
			public virtual bool ShouldSerialize()
			{
				// The checks are joined with ||, so the first property that differs from its
				// default returns true and the checks after it are skipped.
				return 		this.ShouldSerializeFontColor ()
					||		this.ShouldSerializeFormatString ()
					||		this.ShouldSerializeLabelStyle()
					||		this.ShouldSerializeLeaderLineColor ()
					||		this.ShouldSerializeLeaderLineStyle( )
					||		this.ShouldSerializeLeaderLineThickness ()
					||		this.ShouldSerializeLocation ()
					||		this.ShouldSerializeVisible();
			}

			/// <summary>
			/// Resets all properties of this object.
			/// </summary>
			[EditorBrowsableAttribute(EditorBrowsableState.Never)]
			public virtual void Reset()
			{
				// Each reset goes through the property setter or the nested object's own Reset, so
				// each one calls UpdateAll again.
				this.ResetFontColor ();
				this.ResetFormatString ();
				this.ResetLabelStyle();
				this.ResetLeaderLineColor (); 
				this.ResetLeaderLineStyle( );
				this.ResetLeaderLineThickness ();
				this.ResetLocation ();
				this.ResetVisible();
			}

		#endregion //PublicMethods
	}
}
