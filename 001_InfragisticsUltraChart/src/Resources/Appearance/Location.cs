using System;
using System.ComponentModel;
using System.Web.UI;

namespace Infragistics.UltraChart.Resources.Appearance
{
	#region Location
	/// <summary>
	/// A class which will represent the location where an item should be drawn, or where an orientation should be positioned.
	/// </summary>
	public class Location : ChartAppearance
	{
		#region Private Vars

		/// <summary>
		/// RowColumn is the default type, and Row and Column start at 0. Which of the value pairs
		/// applies depends on Type.
		/// </summary>
		private Infragistics.UltraChart.Shared.Styles.LocationType _type = Infragistics.UltraChart.Shared.Styles.LocationType.RowColumn;

		private double _valueX;

		private double _valueY;

		private int _row;

		private int _column;

		private double _locationX;

		private double _locationY;
				
		#endregion Private Vars

		#region Constructor


		/// <summary>
		/// Constructor
		/// </summary>
		public Location() : base()
		{
		}

		#endregion Constructor

		#region Public Properties

		/// <summary>
		/// Identifies what location type is being used for the Location object.
		/// </summary>
		[ NotifyParentProperty(true)
		, PersistenceMode( PersistenceMode.Attribute )
		, LocalizedDescription("SR_333")
		, DesignerSerializationVisibility( DesignerSerializationVisibility.Visible ) ]
		public Infragistics.UltraChart.Shared.Styles.LocationType Type
		{
			set
			{
				_type = value;
				UpdateAll(false,true);
			}
			get
			{
				return _type;
			}
		}

		/// <summary>
		/// The X portion of the location, expressed in values within the chart where the Axis.DataType indicates what type of value to use when assigning the location.
		/// </summary>
		[ NotifyParentProperty(true)
		, PersistenceMode( PersistenceMode.Attribute )
		, LocalizedCategory("SR_330")
		, LocalizedDescription("SR_334")
		, DesignerSerializationVisibility( DesignerSerializationVisibility.Visible )
		, Editor.BrowsableForLocationType( Infragistics.UltraChart.Shared.Styles.LocationType.DataValues ) ]
		public double ValueX
		{
			set
			{
				_valueX = value;
				UpdateAll(false,true);
			}
			get
			{
				return _valueX;
			}
		}

		/// <summary>
		/// The Y portion of the location, expressed in values within the chart where the Axis.DataType indicates what type of value to use when assigning the location.
		/// </summary>
		[ NotifyParentProperty(true)
		, PersistenceMode( PersistenceMode.Attribute )
		, LocalizedCategory("SR_330")
		, LocalizedDescription("SR_335")
		, DesignerSerializationVisibility( DesignerSerializationVisibility.Visible )
		, Editor.BrowsableForLocationType( Infragistics.UltraChart.Shared.Styles.LocationType.DataValues ) ]
		public double ValueY
		{
			set
			{
				_valueY = value;
				UpdateAll(false,true);
			}
			get
			{
				return _valueY;
			}
		}

		/// <summary>
		/// The row where the display will take place
		/// </summary>
		[ NotifyParentProperty(true)
		, PersistenceMode( PersistenceMode.Attribute )
		, LocalizedCategory("SR_331")
		, LocalizedDescription("SR_336")
		, DesignerSerializationVisibility( DesignerSerializationVisibility.Visible )
		, Editor.BrowsableForLocationType( Infragistics.UltraChart.Shared.Styles.LocationType.RowColumn ) ]
		public int Row
		{
			set
			{
				_row = value;
				UpdateAll(false,true);
			}
			get
			{
				return _row;
			}
		}

		/// <summary>
		/// The column where the display will take place
		/// </summary>
		[ NotifyParentProperty(true)
		, PersistenceMode( PersistenceMode.Attribute )
		, LocalizedCategory("SR_331")
		, LocalizedDescription("SR_337")
		, DesignerSerializationVisibility( DesignerSerializationVisibility.Visible )
		, Editor.BrowsableForLocationType( Infragistics.UltraChart.Shared.Styles.LocationType.RowColumn )]
		public int Column
		{
			set
			{
				_column = value;
				UpdateAll(false,true);
			}
			get
			{
				return _column;
			}
		}

		/// <summary>
		/// The X portion of the location, which is expressed in pixels or percentage.
		/// </summary>
		[ NotifyParentProperty(true)
		, PersistenceMode( PersistenceMode.Attribute )
		, LocalizedCategory("SR_332")
		, LocalizedDescription("SR_338")
		, DesignerSerializationVisibility( DesignerSerializationVisibility.Visible )
		, Editor.BrowsableForLocationType( Infragistics.UltraChart.Shared.Styles.LocationType.Pixels | Infragistics.UltraChart.Shared.Styles.LocationType.Percentage) ]
		public double LocationX
		{
			set
			{
				_locationX = value;
				UpdateAll(false,true);
			}
			get
			{
				return _locationX;
			}
		}

		/// <summary>
		/// The Y portion of the location, which is expressed in pixels or percentage.
		/// </summary>
		[ NotifyParentProperty(true)
		, PersistenceMode( PersistenceMode.Attribute )
		, LocalizedCategory("SR_332")
		, LocalizedDescription("SR_339")
		, DesignerSerializationVisibility( DesignerSerializationVisibility.Visible ) 
		, Editor.BrowsableForLocationType( Infragistics.UltraChart.Shared.Styles.LocationType.Pixels | Infragistics.UltraChart.Shared.Styles.LocationType.Percentage) ]
		public double LocationY
		{
			set
			{
				_locationY = value;
				UpdateAll(false,true);
			}
			get
			{
				return _locationY;
			}
		}

		/// <summary>
		/// returns a duplicate copy of itself.
		/// </summary>
		/// <returns></returns>
		public Location Clone()
		{
			// Copies go through the public setters, so each assignment also triggers UpdateAll on
			// the copy.
			Location duplicateLocation = new Location( );
			
			duplicateLocation.Column = this.Column;
			duplicateLocation.LocationX = this.LocationX;				
			duplicateLocation.LocationY = this.LocationY;				
			duplicateLocation.Row = this.Row;
			duplicateLocation.Type = this.Type;
			duplicateLocation.ValueX = this.ValueX;
			duplicateLocation.ValueY = this.ValueY;

			return duplicateLocation;
		}

		/// <summary>
		/// test the value of each member rather than the reference
		/// </summary>
		/// <param name="locationB"></param>
		/// <returns></returns>
		public bool Match(Location locationB)
		{
			// Compares field by field, with exact equality on the doubles. A null argument never
			// matches.
			bool logic = locationB != null && (this.Column == locationB.Column);

			logic = logic && (this.LocationX == locationB.LocationX);

			logic = logic && (this.LocationY == locationB.LocationY);

			logic = logic && (this.Row == locationB.Row);

			logic = logic && (this.Type == locationB.Type);

			logic = logic && (this.ValueX == locationB.ValueX);

			logic = logic && (this.ValueY == locationB.ValueY);

			return logic;
		}

		/// <summary>
		/// Indicates whether the object should be serialized.
		/// </summary>
		/// <returns></returns>
		[ EditorBrowsableAttribute( EditorBrowsableState.Never ) ]
		public bool ShouldSerialize()
		{
			// A new Location is RowColumn with every number at zero. Any difference from that
			// marks this object for serialization.
			return !Match(new Location());
		}
		#endregion Public Properties

	}

	#endregion
}
