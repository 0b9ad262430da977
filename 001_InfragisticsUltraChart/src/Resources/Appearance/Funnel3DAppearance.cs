using System;
using Infragistics.UltraChart.Shared.Styles;
using System.ComponentModel;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// The appearance properties for the funnel chart
	/// </summary>
	public partial class Funnel3DAppearance : Hierarchical3DAppearance			
	{
		/// <summary>
		/// Constructor
		/// </summary>
		public Funnel3DAppearance() { }

		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="chartComponent"></param>
		public Funnel3DAppearance( IChartComponent chartComponent )
			: base( chartComponent )
		{

		}



		/// <summary>
		/// This is a fraction from 0 to 1. The default of 0.1 is repeated in the attribute,
		/// ShouldSerializeRadiusMin and ResetRadiusMin.
		/// </summary>
		private double _RadiusMin = .1;

		/// <summary>
		/// Determines the largest end percent to be applied to the bottom 
		/// slice of the pyramid in relation to the base of the chart. 
		/// </summary>
		[DefaultValue( .1 ) ]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[LocalizedDescription("SR_20062_27")]
		[NotifyParentProperty(true)]
		[System.Web.UI.PersistenceMode( System.Web.UI.PersistenceMode.Attribute)]
		public virtual double RadiusMin 
		{
			get { return _RadiusMin;}
			set 
			{
                // The value is validated before it is stored, so a rejected value leaves RadiusMin
                // unchanged. The setter does not compare it with RadiusMax.
                ValidatePropertyDouble( "RadiusMin", value, 0, 1 );
				_RadiusMin = value;
				UpdateAll(false, true);
			}
		}

		#region RadiusMin

		/// <summary>
		/// This method indicates whether to serialize this object in the designer's InitializeComponent or not.
		/// </summary>
		/// <returns></returns>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		protected virtual bool ShouldSerializeRadiusMin()
		{
			// This is an exact double comparison with 0.1.
			return RadiusMin != .1;
		}

		/// <summary>
		/// This method allows the designer to reset this object to its default state.
		/// </summary>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public virtual void ResetRadiusMin()
		{
			RadiusMin = .1;
		}
		#endregion RadiusMin

		/// <summary>
		/// This is a fraction from 0 to 1, with a default of 0.5 that is repeated in three places
		/// below.
		/// </summary>
		private double _RadiusMax = .5;					// 0.0d ... 1.0d		

		/// <summary>
		/// Determines the largest end percent to be applied to the top slice
		/// of the pyramid in relation to the base of the chart. 
		///	- funnel Set to 0 to get a top that comes to a point 
		///	- pyramid Set to 0 and Flat to false to get a top that comes to a point 
		/// </summary>
		[DefaultValue( .5 )]
		[LocalizedDescription("SR_20062_28")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[NotifyParentProperty(true)]
		[System.Web.UI.PersistenceMode( System.Web.UI.PersistenceMode.Attribute)]
		public virtual double RadiusMax 
		{
			get { return _RadiusMax;}
			set 
			{
                // The same range check as RadiusMin applies. Nothing here enforces that RadiusMin
                // is less than or equal to RadiusMax.
                ValidatePropertyDouble( "RadiusMax", value, 0, 1 );
				_RadiusMax = value;
				UpdateAll(false, true);
			}
		}

		#region RadiusMax

		/// <summary>
		/// This method indicates to the serializer whether this applies in the InitializeComponent method or not.
		/// </summary>
		/// <returns></returns>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		protected virtual bool ShouldSerializeRadiusMax()
		{
			return RadiusMax != .5;
		}

		/// <summary>
		/// This method allows the designer to reset this object to its default state.
		/// </summary>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public virtual void ResetRadiusMax()
		{
			RadiusMax = .5;
		}
		#endregion RadiusMax

		/// <summary>
		/// This is the backing field for Flat, and it defaults to false.
		/// </summary>
		private bool pyramid = false;

		/// <summary>
		/// If set to true, the Pyramid axis will be flat at the top. 
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[DefaultValue( false ) ]
		[LocalizedDescription("SR_20062_29")]
		[NotifyParentProperty(true)]
		[System.Web.UI.PersistenceMode( System.Web.UI.PersistenceMode.Attribute)]
		public virtual bool Flat 
		{
			get { return pyramid;}
			set 
			{
				pyramid = value;
				UpdateAll(false, true);
			}
		}

		#region Flat
		/// <summary>
		/// This method allows the designer to reset the object to its default state.
		/// </summary>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public virtual void ResetFlat()
		{
			Flat = false;
		}
		#endregion Flat

		#region Base Class Overriden Methods
		#region Should Serialize/Reset

		/// <summary>
		/// This method instructs the Designer whether to write this object to the InitializeComponent or not.
		/// </summary>
		/// <returns></returns>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public override bool ShouldSerialize( )
		{
			// Base settings are checked first, and then the radius and Flat settings that only
			// funnels have.
			return
				base.ShouldSerialize() ||
				ShouldSerializeRadiusMax() ||	
				ShouldSerializeFlat() || 
				ShouldSerializeRadiusMin();
		}

		/// <summary>
		/// This method allows the designer to reset the object to its default state.
		/// </summary>
		[EditorBrowsableAttribute( EditorBrowsableState.Never )]
		public override void Reset( )
		{
			// The base reset runs first, restoring the shared settings through the virtual resets,
			// and then the funnel-only settings are reset.
			base.Reset();
			ResetRadiusMax();
			ResetFlat();
			ResetRadiusMin();
		}
		
		#endregion Should Serialize/Reset
		#endregion //Base Class Overriden Methods
	}
}
