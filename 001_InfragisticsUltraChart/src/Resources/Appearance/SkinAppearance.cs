using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using Infragistics.UltraChart.Shared.Styles;
using System.Drawing.Design;
using System.Web.UI;

namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// SkinAppareance class used to decorate a region on the chart.
	/// Used by side-walls, gride lines and secondary grid lines in all charts.
	/// Used by 2D fill region elements in some charts.
	/// </summary>
	public class SkinAppearance : ChartAppearance, ICloneable
	{
		// Variables used in this class
		private bool _ApplyRowWise;
		/// <summary>
		/// The array is the obsolete form. PEs is the collection that is persisted, counted and
		/// cloned.
		/// </summary>
		private PaintElement[] _PaintElement;
		private PaintElementCollection _PEs;

		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="component">Chart component.</param>
		public SkinAppearance(IChartComponent component) : base(component)
		{
			// ApplyRowWise starts as true, matching DefaultValue and ShouldSerializeApplyRowWise.
			_ApplyRowWise = true;
			_PaintElement = new PaintElement[0];
			_PEs = new PaintElementCollection(component);
		}

		/// <summary>
		/// Get or Set the waterfall flag. If true, each data row will have a corresponding fill area.
		/// </summary>
		[LocalizedDescription("SR_268")]
		[DefaultValue(true)]
		public bool ApplyRowWise
		{
			get
			{
				return _ApplyRowWise;	
			}
			set
			{
				_ApplyRowWise = value;
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Indicates if ApplyRowWise should be persisted.
		/// </summary>
		/// <returns>True if ApplyRowWise is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		protected bool ShouldSerializeApplyRowWise()
		{
			bool TRUE=true;
			return (_ApplyRowWise!=TRUE);
		}

		/// <summary>
		/// Reset the ApplyRowWise.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public void ResetApplyRowWise()
		{
			_ApplyRowWise = true;
		}

		/// <summary>
		/// Returns a string containing the amount of element in this instance of the skin.
		/// </summary>
		/// <returns></returns>
		public override string ToString() 
		{
			// The array starts empty, so it is null only after null is assigned to PaintElement.
			// The count still comes from PEs.
			if (_PaintElement != null)
			{
				return PEs.Count + " - element(s)";
			}
			else
				return "none";
		}

		/// <summary>
		/// Get or Set the Paintelement used to decorate the region.
		/// </summary>
		[LocalizedDescription("SR_269")]
		[EditorAttribute("Infragistics.UltraChart.Resources.Editor.PaintElementCollectionEditor, Infragistics.Win.UltraChart.v6.2.Design, Version=6.2.20062.34, Culture=neutral, PublicKeyToken=7dd5c3163f2cd0cb",typeof(System.Drawing.Design.UITypeEditor))]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[PersistenceMode(PersistenceMode.InnerProperty)]
		[NotifyParentProperty(true)]
		public PaintElementCollection PEs
		{
			get
			{
				// Created on demand so that PEs never returns null. This means the null test in
				// ShouldSerializePEs always passes.
				if (_PEs == null)
					_PEs = new PaintElementCollection(component);
				return _PEs;
			}
		}

		/// <summary>
		/// Indicates if PEs should be persisted.
		/// </summary>
		/// <returns>True if PEs is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		protected bool ShouldSerializePEs()
		{			
			return PEs != null && PEs.Count > 0;
		}

		/// <summary>
		/// Reset the PE.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public void ResetPEs()
		{
			PEs.Clear();
		}

		/// <summary>
		/// Returns a collection of the paintelements.
		/// </summary>
		/// <returns></returns>
		public PaintElementCollection GetElements() 
	{
			return PEs;
		}
		
		/// <summary>
		/// Get or Set the Paintelement used to decorate the region.
		/// </summary>
		[Browsable(false)]
		[LocalizedDescription("SR_269")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Obsolete("PaintElement [the array] is obsolete.  Please use PEs [the collection] instead.")]
		public PaintElement[] PaintElement
		{
			get
			{				
				return _PaintElement;
			}

			set
			{
				_PaintElement = value;
				// PEs is cleared first so that it holds exactly the assigned elements. A null or
				// empty array leaves it empty.
				PEs.Clear();

				if (value != null && value.Length > 0)
				{
					foreach (PaintElement pe in value)
						PEs.Add(pe);
				}
				UpdateAll(false, true);
			}
		}

		/// <summary>
		/// Indicates if PaintElements should be persisted.
		/// </summary>
		/// <returns>True if PaintElements is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		protected bool ShouldSerializePaintElement()
		{			
			return (_PaintElement!=null && _PaintElement.Length > 0);
		}

		/// <summary>
		/// Reset the PaintElements.
		/// </summary>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public void ResetPaintElement()
		{
			// Only the array is reset, and PEs keeps its elements.
			_PaintElement = new PaintElement[0];
		}

		/// <summary>
		/// Indicates if SkinAppearance should be persisted.
		/// </summary>
		/// <returns>True if SkinAppearance is not the default value; false otherwise.</returns>
		[EditorBrowsableAttribute(EditorBrowsableState.Never)]
		public bool ShouldSerialize()
		{
			return
				this.ShouldSerializeApplyRowWise()	||
				this.ShouldSerializePaintElement()	||
				this.ShouldSerializePEs();
		}

		/// <summary>
		/// Clones the SkinAppearance.  Implement Interface method.
		/// </summary>
		/// <returns></returns>
		object ICloneable.Clone()
		{
			return Clone();
		}

		/// <summary>
		/// Clones the SkinAppearance
		/// </summary>
		/// <returns></returns>
		public SkinAppearance Clone()
		{
			// The copy shares the component and gets the same PaintElement instances through Add.
			// The obsolete array is not copied.
			SkinAppearance newAps = new SkinAppearance(this.component);
			newAps.ApplyRowWise = this.ApplyRowWise;
			newAps.PEs.Clear();

			foreach (PaintElement pe in this.PEs)
				newAps.PEs.Add(pe);
			
			return newAps;
		}
	}
}
