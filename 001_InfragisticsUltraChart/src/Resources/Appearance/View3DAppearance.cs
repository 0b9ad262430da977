using System;
using System.ComponentModel;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// How a 3D chart is looked at: its size, its rotation about the three axes, the strength of
	/// the perspective and the edges drawn around its faces.
	/// </summary>
	[TypeConverter(typeof(System.ComponentModel.ExpandableObjectConverter))]
	public class View3DAppearance : ChartAppearance
	{
		private float _Scale = 75f;
		private float _XRotation = 120f;
		private float _YRotation = 0f;
		private float _ZRotation = 0f;
		private float _Perspective = 50f;
		private float _EdgeSize = 1f;
		private bool _Outline = true;

		/// <summary>
		/// Constructor
		/// </summary>
		public View3DAppearance() : this(null) { }

		/// <summary>
		/// Constructor
		/// </summary>
		public View3DAppearance(IChartComponent chartComponent) : base(chartComponent)
		{
		}

		/// <summary>
		/// Size of the chart in percent of the area it is drawn in.
		/// </summary>
		[DefaultValue(75f)]
		[NotifyParentProperty(true)]
		public virtual float Scale
		{
			get { return _Scale; }
			set
			{
				_Scale = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Rotation in degrees about the horizontal screen axis (tilt toward the viewer).
		/// </summary>
		[DefaultValue(120f)]
		[NotifyParentProperty(true)]
		public virtual float XRotation
		{
			get { return _XRotation; }
			set
			{
				_XRotation = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Rotation in degrees about the chart's own vertical axis.
		/// </summary>
		[DefaultValue(0f)]
		[NotifyParentProperty(true)]
		public virtual float YRotation
		{
			get { return _YRotation; }
			set
			{
				_YRotation = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Rotation in degrees in the plane of the screen.
		/// </summary>
		[DefaultValue(0f)]
		[NotifyParentProperty(true)]
		public virtual float ZRotation
		{
			get { return _ZRotation; }
			set
			{
				_ZRotation = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Strength of the perspective, 0 (none) to 100 (strong).
		/// </summary>
		[DefaultValue(50f)]
		[NotifyParentProperty(true)]
		public virtual float Perspective
		{
			get { return _Perspective; }
			set
			{
				ValidatePropertyDouble("Perspective", value, 0, 100);
				_Perspective = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Width in pixels of the edges drawn around the faces of a 3D pie or doughnut.
		/// </summary>
		[DefaultValue(1f)]
		[NotifyParentProperty(true)]
		public virtual float EdgeSize
		{
			get { return _EdgeSize; }
			set
			{
				_EdgeSize = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Whether the edges of the faces are drawn.
		/// </summary>
		[DefaultValue(true)]
		[NotifyParentProperty(true)]
		public virtual bool Outline
		{
			get { return _Outline; }
			set
			{
				_Outline = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// This method instructs the designer whether to write this object to the InitializeComponent or not.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public bool ShouldSerialize()
		{
			return Scale != 75f || XRotation != 120f || YRotation != 0f || ZRotation != 0f
				|| Perspective != 50f || EdgeSize != 1f || Outline != true;
		}

		/// <summary>
		/// This method allows the designer to reset the object to its default state.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public void Reset()
		{
			Scale = 75f;
			XRotation = 120f;
			YRotation = 0f;
			ZRotation = 0f;
			Perspective = 50f;
			EdgeSize = 1f;
			Outline = true;
		}
	}
}
