/*
 * Holds the Gantt chart's appearance settings and exposes each one to designers and markup
 * serialization. It covers column appearance, item and series spacing, the fills for completed and
 * remaining percentage portions, link lines, and owner labels. Every setter stores its value and
 * then calls the inherited UpdateAll(false, true), so any change takes that one notification path,
 * including changes made by the Reset methods. Each property has a ShouldSerializeX and a ResetX
 * method, which the component model finds by name to decide what to persist and how to restore
 * defaults. The combined ShouldSerialize and Reset methods chain these calls. Child objects (the
 * paint elements and the owner label style) are tied back to this appearance and its component
 * through the component field, SetParentAppearance and SetParentProperty.
 */
namespace Infragistics.UltraChart.Resources.Appearance
{
    #region Using directives

    using System;
    using System.Drawing;
    using System.ComponentModel;
    using System.ComponentModel.Design.Serialization;
    using System.Xml.Schema;

    using Infragistics.UltraChart.Shared.Styles;
    using Infragistics.UltraChart.Resources.Appearance;
    using System.Web.UI;
    using System.ComponentModel.Design;

    #endregion
    
    /// <summary>
    /// Field initializers at the end of the class run before any constructor body, so
    /// _ownersLabelStyle and _linkLineStyle already hold their defaults when the constructor
    /// starts, while _columns and both paint elements are still null.
    /// </summary>
    public class GanttChartAppearance : ChartTypeAppearance
    {

        /// <summary>
        /// Passes null as the component to the other constructor, and through it to the base
        /// constructor.
        /// </summary>
        public GanttChartAppearance() : this(null) 
        { 
        }

        public GanttChartAppearance(IChartComponent component) : base(component)
        {
            // Built here rather than at its field so that it can receive this.component after the
            // base constructor has run; the field declaration leaves it null until this point.
            this._columns = new GanttColumnAppearance(this.component);
            // Each paint element is built with this appearance and a name string that is the same
            // one the matching setter passes to SetParentProperty.
            this._emptyPercentagesPE = new PaintElement(this, "EmptyPercentagesPE");
            // The element's setup is bracketed by SetNoUpdate(true) and SetNoUpdate(false),
            // whereas the Reset methods set the same values on their new elements without this
            // bracket.
            this._emptyPercentagesPE.SetNoUpdate(true);
            this._emptyPercentagesPE.ElementType = PaintElementType.SolidFill;
            // The constructor makes this fill solid white with opacity 255, as
            // ResetEmptyPercentagesPE does.
            this._emptyPercentagesPE.Fill = Color.White;
            this._emptyPercentagesPE.FillOpacity = 255;
            this._emptyPercentagesPE.SetNoUpdate(false);

            // A solid yellow fill; neither this constructor nor ResetCompletePercentagesPE sets a
            // FillOpacity for this element, unlike the empty-percentages element.
            this._completePercentagesPE = new PaintElement(this, "CompletePercentagesPE");
            this._completePercentagesPE.SetNoUpdate(true);
            this._completePercentagesPE.ElementType = PaintElementType.SolidFill;
            this._completePercentagesPE.Fill = Color.Yellow;
            this._completePercentagesPE.SetNoUpdate(false);

            // The clone made by the field initializer is linked here to the component, to this
            // appearance and to the name OwnersLabelStyle; the property setter stores values
            // without this linking, so ResetOwnersLabelStyle repeats the same three calls.
            this._ownersLabelStyle.component = this.component;
            this._ownersLabelStyle.SetParentAppearance( this );
            this._ownersLabelStyle.SetParentProperty( "OwnersLabelStyle" );
        }
    
        #region Columns

        /// <summary>
        /// Get-only, so designers and markup write into the existing GanttColumnAppearance (Content
        /// visibility, InnerProperty persistence) instead of replacing it;
        /// ExpandableObjectConverter lets a property grid show its members as a nested tree.
        /// </summary>
        [TypeConverter(typeof(System.ComponentModel.ExpandableObjectConverter))]
        [LocalizedDescription("SR_1039")]		
        [NotifyParentProperty(true)]
        [PersistenceMode(PersistenceMode.InnerProperty)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public GanttColumnAppearance Columns
        {
            get 
            {
                return _columns;
            }
        }

        /// <summary>
        /// Returns true if this object should be persisted.
        /// </summary>
        /// <returns>True if not the default value</returns>
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]        
        protected bool ShouldSerializeColumns() 
        {
            // Defers entirely to the column object's own check, so the columns are persisted only
            // when that object reports a change.
            return Columns.ShouldSerialize();
        }
        
        /// <summary>
        /// Resets this object.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]        
        public void ResetColumns()
        {
            // Resets the existing column object in place, so references obtained earlier from
            // Columns still point at the object this appearance uses.
            Columns.Reset();
        }

        #endregion Columns

        #region ItemSpacing

        /// <summary>
        /// The default of 1 appears in four places: this attribute, the field initializer,
        /// ShouldSerializeItemSpacing and ResetItemSpacing. Changing it means changing all four.
        /// The value is stored without any range check.
        /// </summary>
        [LocalizedDescription("SR_1040"), 
        System.ComponentModel.DefaultValueAttribute(1),
        PersistenceMode(PersistenceMode.Attribute),
        DesignerSerializationVisibility(DesignerSerializationVisibility.Visible),
        NotifyParentProperty(true)]
        public int ItemSpacing
        {
            get 
            {
                return _itemSpacing;
            } 
            set
            {
                // The field is assigned before UpdateAll so that the update sees the new value;
                // this setter and the others call UpdateAll even when the value is unchanged.
                _itemSpacing = value;                
                this.UpdateAll(false, true);
            }
        }

        /// <summary>
        /// Returns true if this object should be persisted.
        /// </summary>
        /// <returns>True if not the default value</returns>
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected bool ShouldSerializeItemSpacing() 
        {
            return ItemSpacing != 1;
        }
        
        /// <summary>
        /// Resets this object to its default value.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public void ResetItemSpacing()
        {
            // Goes through the setter rather than the field, so a reset also triggers UpdateAll.
            ItemSpacing = 1;
        }

        #endregion ItemSpacing

        #region SeriesSpacing

        /// <summary>
        /// Same pattern and default as ItemSpacing: 1 in the attribute, the field, the check and
        /// the reset, stored without a range check.
        /// </summary>
        [LocalizedDescription("SR_1041"),
        DefaultValue(1),
        NotifyParentProperty(true),
        PersistenceMode(PersistenceMode.Attribute),
        DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        public int SeriesSpacing
        {
            get 
            {
                return _seriesSpacing;
            } 
            set
            {
                _seriesSpacing = value;                
                this.UpdateAll(false, true);
            }
        }

        /// <summary>
        /// Returns true if this object should be persisted.
        /// </summary>
        /// <returns>True if not the default value</returns>
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected bool ShouldSerializeSeriesSpacing() 
        {
            return SeriesSpacing != 1;
        }
        
        /// <summary>
        /// Resets this object to its default value.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public void ResetSeriesSpacing()
        {
            SeriesSpacing = 1;
        }

        #endregion SeriesSpacing

        #region ShowCompletePercentages

        [LocalizedDescription("SR_1042"), 
        DefaultValue(false), 
        NotifyParentProperty(true), 
        PersistenceMode(PersistenceMode.Attribute),
        DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        public bool ShowCompletePercentages
        {
            get 
            {
                return _showCompletePercentages;
            } 
            set
            {
                _showCompletePercentages = value;                
                this.UpdateAll(false, true);
            }
        }

        /// <summary>
        /// Returns true if this object should be persisted.
        /// </summary>
        /// <returns>True if not the default value</returns>
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected bool ShouldSerializeShowCompletePercentages() 
        {
            // Comparing with false is the flag itself, so the value is persisted only when it is
            // true.
            return ShowCompletePercentages != false;
        }
        
        /// <summary>
        /// Resets this object to its default value.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public void ResetShowCompletePercentages()
        {
            ShowCompletePercentages = false;
        }

        #endregion ShowCompletePercentages

        #region CompletePercentagesPE

        [LocalizedDescription("SR_1043"),
        TypeConverter(typeof(PaintElementConverter)),
        PersistenceMode(PersistenceMode.InnerProperty),
        DesignerSerializationVisibility(DesignerSerializationVisibility.Visible),
        NotifyParentProperty(true)]
        public PaintElement CompletePercentagesPE
        {
            get 
            {
                return _completePercentagesPE;
            } 
            set
            {
                // The value must not be null, because the next line reads its component. An
                // element that already has a component keeps whatever parent appearance and
                // property name it had, and only an unattached element is relinked here.
                _completePercentagesPE = value;
                if (_completePercentagesPE.component == null)
                {
                    // Attaches the element to this appearance's component and records
                    // CompletePercentagesPE as the property it belongs to.
                    _completePercentagesPE.component = component;
                    _completePercentagesPE.SetParentAppearance(this);
                    _completePercentagesPE.SetParentProperty("CompletePercentagesPE");
                }

                this.UpdateAll(false, true);
            }
        }

        /// <summary>
        /// Returns true if this object should be persisted.
        /// </summary>
        /// <returns>True if not the default value</returns>
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected bool ShouldSerializeCompletePercentagesPE() 
        {
            // The paint element decides for itself whether it differs from its defaults; this
            // method adds no check of its own.
            return CompletePercentagesPE.ShouldSerialize();
        }
        
        /// <summary>
        /// Resets this object to its default value.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public void ResetCompletePercentagesPE()
        {
            // The assignment goes through the setter, so UpdateAll runs and the links are added if
            // the new element has no component. ElementType and Fill are applied to the new
            // element only after that call.
            CompletePercentagesPE = new PaintElement(this, "CompletePercentagesPE");
            CompletePercentagesPE.ElementType = PaintElementType.SolidFill;
            CompletePercentagesPE.Fill = Color.Yellow;
        }

        #endregion CompletePercentagesPE
        
        #region EmptyPercentagesPE

        [LocalizedDescription("SR_1044"),
        TypeConverter(typeof(PaintElementConverter)),
        PersistenceMode(PersistenceMode.InnerProperty),
        DesignerSerializationVisibility(DesignerSerializationVisibility.Visible),
        NotifyParentProperty(true)]
        public PaintElement EmptyPercentagesPE
        {
            get 
            {
                return _emptyPercentagesPE;
            } 
            set
            {
                // Same linking rule as CompletePercentagesPE: a non-null value is required, and an
                // element that already has a component is left linked as it is.
                _emptyPercentagesPE = value;
                if (_emptyPercentagesPE.component == null)
                {
                    _emptyPercentagesPE.component = component;
                    _emptyPercentagesPE.SetParentAppearance(this);
                    _emptyPercentagesPE.SetParentProperty("EmptyPercentagesPE");
                }

                this.UpdateAll(false, true);
            }
        }

        /// <summary>
        /// Returns true if this object should be persisted.
        /// </summary>
        /// <returns>True if not the default value</returns>
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected bool ShouldSerializeEmptyPercentagesPE() 
        {
            return EmptyPercentagesPE.ShouldSerialize();
        }
        
        /// <summary>
        /// Resets this object to its default value.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public void ResetEmptyPercentagesPE()
        {
            // As with the complete-percentages element, the setter runs (including UpdateAll)
            // before ElementType, FillOpacity and Fill are applied to the new element.
            EmptyPercentagesPE = new PaintElement(this, "EmptyPercentagesPE");
            EmptyPercentagesPE.ElementType =PaintElementType.SolidFill;
            EmptyPercentagesPE.FillOpacity = 255;
            EmptyPercentagesPE.Fill = Color.White;
        }

        #endregion EmptyPercentagesPE
      
        #region ShowLinks

        [LocalizedDescription("SR_1045"),
        DefaultValue(false),
        NotifyParentProperty(true), 
        PersistenceMode(PersistenceMode.Attribute),
        DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        public bool ShowLinks
        {
            get 
            {
                return _showLinks;
            } 
            set
            {
                _showLinks = value;                
                this.UpdateAll(false, true);
            }
        }

        /// <summary>
        /// Returns true if this object should be persisted.
        /// </summary>
        /// <returns>True if not the default value</returns>
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        protected bool ShouldSerializeShowLinks() 
        {
            return ShowLinks != false;
        }
        
        /// <summary>
        /// Resets this object to its default value.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public void ResetShowLinks()
        {
            ShowLinks = false;
        }

        #endregion ShowLinks

        #region Link Styling

            #region LinkLineStyle

                /// <summary>
                /// Content visibility has the designer write the style's inner values, but the
                /// setter also allows the whole object to be replaced; a replacement is stored as
                /// given, with no component linking.
                /// </summary>
                [LocalizedDescription("SR_1046"),
                DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
                PersistenceMode(PersistenceMode.InnerProperty),
                NotifyParentProperty(true), 
                TypeConverter(typeof(System.ComponentModel.ExpandableObjectConverter))]		
                public LineStyle LinkLineStyle
                {
                    get 
                    {
                        return _linkLineStyle;
                    } 
                    set
                    {
                        _linkLineStyle = value;
                        
                        this.UpdateAll(false, true);
                    }
                }

                /// <summary>
                /// Returns true if this object should be persisted.
                /// </summary>
                /// <returns>True if not the default value</returns>
                [EditorBrowsableAttribute(EditorBrowsableState.Never)]
                protected bool ShouldSerializeLinkLineStyle() 
                {
                    // Returns true unconditionally, so the link style is persisted every time. The
                    // combined ShouldSerialize reaches this call unless an earlier check has
                    // already returned true, so that method also returns true on every call.
                    return true;
                }
        
                /// <summary>
                /// Resets this object to its default value.
                /// </summary>
                [EditorBrowsableAttribute(EditorBrowsableState.Never)]	
                public void ResetLinkLineStyle()
                {
                    // Uses the same cap styles and draw style, in the same argument order, as the
                    // _linkLineStyle field initializer, and installs the new object through the
                    // setter.
                    LinkLineStyle = new LineStyle(LineCapStyle.NoAnchor, LineCapStyle.ArrowAnchor, LineDrawStyle.Solid);
                }

            #endregion // LinkLineStyle

            #region LinkLineColor

                /// <summary>
                /// This property has no DefaultValue attribute, so ShouldSerializeLinkLineColor and
                /// ResetLinkLineColor alone define black as its default for the designer.
                /// </summary>
                [LocalizedDescription("SR_1047"),
                PersistenceMode(PersistenceMode.Attribute),
                DesignerSerializationVisibility(DesignerSerializationVisibility.Visible),
                NotifyParentProperty(true)]
                public Color LinkLineColor
                {
                    get 
                    {
                        return _linkLineColor;
                    } 
                    set
                    {
                        _linkLineColor = value;
                        
                        this.UpdateAll(false, true);
                    }
                }

                /// <summary>
                /// Returns true if this object should be persisted.
                /// </summary>
                /// <returns>True if not the default value</returns>
                [EditorBrowsableAttribute(EditorBrowsableState.Never)]
                protected bool ShouldSerializeLinkLineColor() 
                {
                    // Color equality also compares the name and the known-color state, so a black
                    // built with Color.FromArgb(0, 0, 0) is not equal to Color.Black and is
                    // persisted as a change.
                    return LinkLineColor != Color.Black;
                }
        
                /// <summary>
                /// Resets this object to its default value.
                /// </summary>
                [EditorBrowsableAttribute(EditorBrowsableState.Never)]
                public void ResetLinkLineColor()
                {
                    LinkLineColor = Color.Black;
                }

            #endregion // LinkLineColor

            #region LinkLineWidth

                /// <summary>
                /// Stored without a range check; 1 is the default in the attribute, the field,
                /// ShouldSerializeLinkLineWidth and ResetLinkLineWidth.
                /// </summary>
                [LocalizedDescription("SR_1048"),
                DefaultValue(1),
                PersistenceMode(PersistenceMode.Attribute),
                DesignerSerializationVisibility(DesignerSerializationVisibility.Visible),
                NotifyParentProperty(true)]
                public int LinkLineWidth
                {
                    get 
                    {
                        return _linkLineWidth;
                    } 
                    set
                    {
                        _linkLineWidth = value;
                        
                        this.UpdateAll(false, true);
                    }
                }

                /// <summary>
                /// Returns true if this object should be persisted.
                /// </summary>
                /// <returns>True if not the default value</returns>
                [EditorBrowsableAttribute(EditorBrowsableState.Never)]
                protected bool ShouldSerializeLinkLineWidth() 
                {
                    return LinkLineWidth != 1;
                }
        
                /// <summary>
                /// Resets this object to its default value.
                /// </summary>
                [EditorBrowsableAttribute(EditorBrowsableState.Never)]
                public void ResetLinkLineWidth()
                {
                    LinkLineWidth = 1;
                }

            #endregion // LinkLineWidth

        #endregion // Link Styling

        #region Owners Styling

            #region ShowOwners

                [LocalizedDescription("SR_1049"),
                DefaultValue(false),
                NotifyParentProperty(true), 
                PersistenceMode(PersistenceMode.Attribute),
                DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
                public bool ShowOwners
                {
                    get 
                    {
                        return _showOwners;
                    } 
                    set
                    {
                        _showOwners = value;                
                        this.UpdateAll(false, true);
                    }
                }

                /// <summary>
                /// Returns true if this object should be persisted.
                /// </summary>
                /// <returns>True if not the default value</returns>
                [EditorBrowsableAttribute(EditorBrowsableState.Never)]
                protected bool ShouldSerializeShowOwners() 
                {
                    return ShowOwners != false;
                }
                
                /// <summary>
                /// Resets this object to its default value.
                /// </summary>
                [EditorBrowsableAttribute(EditorBrowsableState.Never)]
                public void ResetShowOwners()
                {
                    ShowOwners = false;
                }

            #endregion // ShowOwners

			#region OwnersLabelStyle

            /// <summary>
            /// Content visibility and InnerProperty persistence write the style's own values as
            /// nested content rather than replacing the object.
            /// </summary>
            [LocalizedDescription("SR_1050")]
            [TypeConverter(typeof(System.ComponentModel.ExpandableObjectConverter))]
            [NotifyParentProperty(true)]
            [PersistenceMode(PersistenceMode.InnerProperty)]
            [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
            public Infragistics.UltraChart.Shared.Styles.LabelStyle OwnersLabelStyle
            {
                    
                get 
                {
                    return this._ownersLabelStyle ;
                }
                set 
                {
                    // Stores the value as given, without the component, parent-appearance and
                    // property-name links that the constructor and ResetOwnersLabelStyle set up.
                    this._ownersLabelStyle = value;
                    this.UpdateAll(false, true);
                }
            }

            /// <summary>
            /// Returns true if this object should be persisted.
            /// </summary>
            /// <returns>True if not the default value</returns>
            [EditorBrowsableAttribute(EditorBrowsableState.Never)]
            protected bool ShouldSerializeOwnersLabelStyle() 
            {
                return this.OwnersLabelStyle != Infragistics.UltraChart.Resources.Appearance.DefaultConstants.D_GanttChartOwnersLabelStyle.Clone();
            }
            
            /// <summary>
            /// Resets this object to its default value.
            /// </summary>
            [EditorBrowsableAttribute(EditorBrowsableState.Never)]
            public void ResetOwnersLabelStyle()
            {
                // Like the constructor, this takes a clone of the shared default and links it to
                // the component and to OwnersLabelStyle.
                this.OwnersLabelStyle = DefaultConstants.D_GanttChartOwnersLabelStyle.Clone();
                this._ownersLabelStyle.component = this.component;
                this._ownersLabelStyle.SetParentAppearance( this );
                this._ownersLabelStyle.SetParentProperty( "OwnersLabelStyle" );
            }


            #endregion // OwnersLabelStyle

        #endregion // Owners Styling

        #region ShouldSerialize/Reset

        /// <summary>
        /// Determines if this object has been modified and needs persisting.
        /// </summary>
        /// <returns>True if any object properties need persisting.</returns>
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public override bool ShouldSerialize()
        {
            // The empty-percentages paint element is not part of this check.
            return  this.ShouldSerializeColumns () ||
                    this.ShouldSerializeItemSpacing () ||
                    this.ShouldSerializeSeriesSpacing () ||

                    // CompletePercentages
                    //
                    this.ShouldSerializeShowCompletePercentages () ||
                    this.ShouldSerializeCompletePercentagesPE () ||
                    
                    // Links
                    //
                    this.ShouldSerializeShowLinks () ||
                    this.ShouldSerializeLinkLineStyle () ||
                    this.ShouldSerializeLinkLineColor () ||
                    this.ShouldSerializeLinkLineWidth () ||

                    // Owners
                    //
                    this.ShouldSerializeShowOwners () ||
                    this.ShouldSerializeOwnersLabelStyle ()
                ;
        }

        /// <summary>
        /// Resets all properties on this object to their defaults.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        public void Reset()
        {
            // Every ResetX below except ResetColumns goes through a property setter, so a full
            // reset calls UpdateAll eleven times, plus whatever Columns.Reset does itself.
            this.ResetColumns ();
            this.ResetItemSpacing ();
            this.ResetSeriesSpacing ();

            // Complete Percentages
            //
            this.ResetShowCompletePercentages ();
            // Both paint elements are replaced by new objects rather than reset in place, so code
            // still holding the old elements keeps objects that this appearance no longer uses.
            this.ResetCompletePercentagesPE ();
            this.ResetEmptyPercentagesPE ();
                    
            // Links
            //
            this.ResetShowLinks ();
            // The link style is replaced by a new object as well, while the color and width are
            // plain values.
            this.ResetLinkLineStyle ();
            this.ResetLinkLineColor ();
            this.ResetLinkLineWidth ();

            // Owners
            //
            this.ResetShowOwners ();
            // Runs last: it replaces the label style with a fresh clone of the shared default and
            // relinks it after all the other properties are back at their defaults.
            this.ResetOwnersLabelStyle ();
        }

        #endregion ShouldSerialize/Reset

        #region Fields
        /// <summary>
        /// Left null here and created in the constructor, which passes it the component.
        /// </summary>
        private GanttColumnAppearance _columns = null;
		/// <summary>
		/// Each default here must agree with its property's ShouldSerialize comparison and Reset
		/// value; for example, an _itemSpacing of 1 is what ShouldSerializeItemSpacing treats as
		/// unchanged.
		/// </summary>
		private int _itemSpacing = 1;
		private int _seriesSpacing = 1;
		private bool _showCompletePercentages = false;
        /// <summary>
        /// Both paint elements stay null until the constructor builds them, and the getters return
        /// whatever these fields hold.
        /// </summary>
        private PaintElement _completePercentagesPE = null;
        private PaintElement _emptyPercentagesPE = null;
		private bool _showLinks = false;
        /// <summary>
        /// Built with the same arguments that ResetLinkLineStyle uses, so a new instance and a
        /// reset one start with the same link style.
        /// </summary>
        private LineStyle _linkLineStyle = new LineStyle(LineCapStyle.NoAnchor, LineCapStyle.ArrowAnchor, LineDrawStyle.Solid);
        /// <summary>
        /// Black matches the value that ShouldSerializeLinkLineColor compares against and that
        /// ResetLinkLineColor restores.
        /// </summary>
        private Color _linkLineColor = Color.Black;
        private int _linkLineWidth = 1;
		private bool _showOwners = false;
        /// <summary>
        /// Each instance calls Clone on the shared DefaultConstants label style when it is
        /// constructed, before the constructor body links the result.
        /// </summary>
        private LabelStyle _ownersLabelStyle = DefaultConstants.D_GanttChartOwnersLabelStyle.Clone();
        #endregion Fields
    }
}
