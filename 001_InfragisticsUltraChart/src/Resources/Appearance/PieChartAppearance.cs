using System;
using System.Collections;
using System.ComponentModel;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// The appearance properties of a pie chart: thickness, size, concentric rings, broken-out
	/// slices, the "Others" slice and the labels.
	/// </summary>
	[TypeConverter(typeof(System.ComponentModel.ExpandableObjectConverter))]
	public class PieChartAppearance : ChartTypeAppearance, IOthersCategory
	{
		private bool _Concentric = false;
		private float _PieThickness = 20f;
		private int _ColumnIndex = 0;
		private int _RadiusFactor = 100;
		private int _BreakDistancePercentage = 10;
		private bool _BreakAllSlices = false;
		private bool _BreakAlternatingSlices = false;
		private bool _BreakOthersSlice = false;
		private double _OthersCategoryPercent = 3;
		private string _OthersCategoryText = "Others";
		private ArrayList _BrokenSlices = new ArrayList();
		private PieLabelsAppearance _Labels;

		/// <summary>
		/// Constructor
		/// </summary>
		public PieChartAppearance() : this(null) { }

		/// <summary>
		/// Constructor
		/// </summary>
		public PieChartAppearance(IChartComponent chartComponent) : base(chartComponent)
		{
			_Labels = new PieLabelsAppearance(chartComponent);
		}

		/// <summary>
		/// Whether each data column (or series) is drawn as a ring of its own, up to three.
		/// </summary>
		[DefaultValue(false)]
		[NotifyParentProperty(true)]
		public virtual bool Concentric
		{
			get { return _Concentric; }
			set
			{
				_Concentric = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Thickness of a 3D pie in percent of its radius.
		/// </summary>
		[DefaultValue(20f)]
		[NotifyParentProperty(true)]
		public virtual float PieThickness
		{
			get { return _PieThickness; }
			set
			{
				_PieThickness = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// The data column a plain pie is drawn from.
		/// </summary>
		[DefaultValue(0)]
		[NotifyParentProperty(true)]
		public virtual int ColumnIndex
		{
			get { return _ColumnIndex; }
			set
			{
				_ColumnIndex = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Radius of the pie in percent of the largest radius that fits.
		/// </summary>
		[DefaultValue(100)]
		[NotifyParentProperty(true)]
		public virtual int RadiusFactor
		{
			get { return _RadiusFactor; }
			set
			{
				_RadiusFactor = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// How far a broken-out slice is moved from the center, in percent of the radius.
		/// </summary>
		[DefaultValue(10)]
		[NotifyParentProperty(true)]
		public virtual int BreakDistancePercentage
		{
			get { return _BreakDistancePercentage; }
			set
			{
				ValidatePropertyInt("BreakDistancePercentage", value, 0, 100);
				_BreakDistancePercentage = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Whether every slice is broken out.
		/// </summary>
		[DefaultValue(false)]
		[NotifyParentProperty(true)]
		public virtual bool BreakAllSlices
		{
			get { return _BreakAllSlices; }
			set
			{
				_BreakAllSlices = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Whether every other slice (rows 0, 2, 4...) is broken out.
		/// </summary>
		[DefaultValue(false)]
		[NotifyParentProperty(true)]
		public virtual bool BreakAlternatingSlices
		{
			get { return _BreakAlternatingSlices; }
			set
			{
				_BreakAlternatingSlices = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Whether the "Others" slice is broken out.
		/// </summary>
		[DefaultValue(false)]
		[NotifyParentProperty(true)]
		public virtual bool BreakOthersSlice
		{
			get { return _BreakOthersSlice; }
			set
			{
				_BreakOthersSlice = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Values at or under this percentage (0-100) of the total go into the "Others" slice.
		/// </summary>
		[DefaultValue(3d)]
		[NotifyParentProperty(true)]
		public virtual double OthersCategoryPercent
		{
			get { return _OthersCategoryPercent; }
			set
			{
				ValidatePropertyDouble("OthersCategoryPercent", value, 0, 100.0);
				_OthersCategoryPercent = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Label of the "Others" slice.
		/// </summary>
		[DefaultValue("Others")]
		[NotifyParentProperty(true)]
		public virtual string OthersCategoryText
		{
			get { return _OthersCategoryText; }
			set
			{
				_OthersCategoryText = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Labels of the slices.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[NotifyParentProperty(true)]
		public virtual PieLabelsAppearance Labels
		{
			get { return _Labels; }
		}

		/// <summary>
		/// Breaks out (or joins again) the slice at the given position among the drawn slices,
		/// counted from 0.
		/// </summary>
		public void BreakSlice(int sliceIndex, bool broken)
		{
			if (broken && !_BrokenSlices.Contains(sliceIndex))
				_BrokenSlices.Add(sliceIndex);
			else if (!broken)
				_BrokenSlices.Remove(sliceIndex);

			UpdateAll(false, true);
		}

		/// <summary>
		/// The positions of the slices broken out one by one with BreakSlice.
		/// </summary>
		public IList GetOnlyExplicitlyBrokenSlices()
		{
			return _BrokenSlices;
		}

		public override void SetComponent(IChartComponent chartComponent)
		{
			base.SetComponent(chartComponent);
			Labels.SetComponent(chartComponent);
		}

		/// <summary>
		/// This method instructs the designer whether to write this object to the InitializeComponent or not.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public override bool ShouldSerialize()
		{
			return Concentric != false || PieThickness != 20f || ColumnIndex != 0 || RadiusFactor != 100
				|| BreakDistancePercentage != 10 || BreakAllSlices || BreakAlternatingSlices || BreakOthersSlice
				|| OthersCategoryPercent != 3 || OthersCategoryText != "Others" || _BrokenSlices.Count > 0
				|| Labels.ShouldSerialize();
		}

		/// <summary>
		/// This method allows the designer to reset the object to its default state.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public virtual void Reset()
		{
			Concentric = false;
			PieThickness = 20f;
			ColumnIndex = 0;
			RadiusFactor = 100;
			BreakDistancePercentage = 10;
			BreakAllSlices = false;
			BreakAlternatingSlices = false;
			BreakOthersSlice = false;
			OthersCategoryPercent = 3;
			OthersCategoryText = "Others";
			_BrokenSlices.Clear();
			Labels.Reset();
		}
	}
}
