using System;
using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Core.Layers
{
	/// <summary>
	/// Base of the 3D chart axes: maps data values to pixels between MapMinimum and
	/// MapMaximum, linearly or logarithmically, over a scrolled and scaled window of the data.
	/// </summary>
	public abstract class Axis3D : Layer, IScrollScaleWindow, IMapWindow, IMapLog
	{
		protected double dataMin = 0.0;
		protected double dataMax = 1.0;
		protected double m_Scale = 1.0;
		protected double m_Scroll = 0.0;
		private AxisNumber axisNumber;
		private NumericAxisType rulerType = NumericAxisType.Linear;
		private double logBase = 10.0;
		private double mapMinimum = 0.0;
		private double mapMaximum = 1.0;

		protected Axis3D(IChartComponent component, ChartCore core, AxisNumber axisNumber) : base(component, core)
		{
			this.axisNumber = axisNumber;
			this.CorrectWindowMinMax();
		}

		public AxisNumber AxisNumber
		{
			get { return this.axisNumber; }
		}

		public NumericAxisType RulerType
		{
			get { return this.rulerType; }
			set { this.rulerType = value; }
		}

		public double LogBase
		{
			get { return this.logBase; }
			set { this.logBase = value; }
		}

		/// <summary>Exponent of the data minimum in LogBase (1 stands for 0 and below).</summary>
		public double Exponent_min
		{
			get { return this.dataMin > 0 ? Math.Log(this.dataMin, this.logBase) : 1; }
		}

		public double Exponent_max
		{
			get { return this.dataMax > 0 ? Math.Log(this.dataMax, this.logBase) : 1; }
		}

		public double Exponent_Range
		{
			get { return this.Exponent_max - this.Exponent_min; }
		}

		public double ExponentWindowMin
		{
			get { double min = Convert.ToDouble(this.WindowMinimum); return min > 0 ? Math.Log(min, this.logBase) : 1; }
		}

		public double ExponentWindowMax
		{
			get { double max = Convert.ToDouble(this.WindowMaximum); return max > 0 ? Math.Log(max, this.logBase) : 1; }
		}

		public double ExponentWindowRange
		{
			get { return this.ExponentWindowMax - this.ExponentWindowMin; }
		}

		/// <summary>Pixel the window minimum maps to.</summary>
		public double MapMinimum
		{
			get { return this.mapMinimum; }
			set { this.mapMinimum = value; }
		}

		/// <summary>Pixel the window maximum maps to.</summary>
		public double MapMaximum
		{
			get { return this.mapMaximum; }
			set { this.mapMaximum = value; }
		}

		public double MapRange
		{
			get { return this.mapMaximum - this.mapMinimum; }
		}

		/// <summary>Scroll position of the window, 0 to 1.</summary>
		public double Scroll
		{
			get { return this.m_Scroll; }
			set { this.m_Scroll = value; this.CorrectWindowMinMax(); }
		}

		/// <summary>Window size as a share of the data range, 0 to 1.</summary>
		public double Scale
		{
			get { return this.m_Scale; }
			set { this.m_Scale = value; this.CorrectWindowMinMax(); }
		}

		public abstract object Minimum { get; set; }
		public abstract object Maximum { get; set; }
		public abstract object WindowMinimum { get; set; }
		public abstract object WindowMaximum { get; set; }
		public abstract object WindowInterval { get; set; }
		public abstract object WindowRange { get; }
		public abstract object TotalRange { get; }
		public abstract double IntervalPercentageWindow { get; set; }
		public abstract double IntervalPercentageTotal { get; set; }
		public abstract void IntervalCountWindow(int n);
		public abstract void IntervalCountTotal(int n);
		public abstract void IntervalFit(double totalWidth, double itemWidth);
		protected abstract void CorrectWindowMinMax();
		public abstract double Map(object d_i);
		public abstract object MapInverse(double m_i);
		public abstract bool ItemVisible(object d_i);
	}
}
