/*
 * Maps numeric values on a 3D axis between data units and the axis's drawing range, with a window
 * that can be zoomed and scrolled over the data range. The data limits (dataMin..dataMax) and the
 * window are linked through m_Scale and m_Scroll. Setting Minimum or Maximum rebuilds the window
 * from scale and scroll, while setting a window edge recomputes scale and scroll from the window.
 * Linear mapping uses the window; logarithmic mapping uses the base class's exponent range
 * instead.
 */
using System;

using Infragistics.UltraChart.Shared.Styles;
using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Resources.Appearance;

namespace Infragistics.UltraChart.Core.Layers
{
	/// <summary>
	/// Summary description for SetAxis.
	/// </summary>
	public class SetAxis3D : Axis3D
	{
        /// <summary>
        /// The tick interval, in data units.
        /// </summary>
        private double m_WindowInterval;
        private double m_WindowMinimum;
        private double m_WindowMaximum;

        internal SetLabelAxisType axisType;

	public SetAxis3D( Infragistics.UltraChart.Resources.IChartComponent component, ChartCore core, AxisNumber axisNumber, SetLabelAxisType axisType  ) : base(component,core,axisNumber)
        {
            this.axisType = axisType;
        }

        public override object Minimum
        {
            get
            {
                return this.dataMin;
            }
            set
            {
				// The value is parsed from its string form, so any boxed number or numeric string
				// works; non-numeric text throws FormatException.
				this.dataMin = Double.Parse(value.ToString());
                // Changing the data limits moves the window while keeping the same scale and
                // scroll.
                CorrectWindowMinMax();
            }
        }

        public override object Maximum
        {
            get
            {
                return this.dataMax;
            }
            set
            {
				this.dataMax = Double.Parse(value.ToString());
                CorrectWindowMinMax();
            }
        }
        public override object WindowMinimum
        {
            get
            {
                return this.m_WindowMinimum;
            }
            set
            {
				this.m_WindowMinimum = Double.Parse(value.ToString());
                // Only this edge changes; the scale and scroll are then derived from the new
                // window.
                CorrectScrollScale();
            }
        }

        public override object WindowMaximum
        {
            get
            {
                return this.m_WindowMaximum;
            }
            set
            {
				this.m_WindowMaximum = Double.Parse(value.ToString());
                CorrectScrollScale();
            }
        }

        public override object WindowInterval
        {
            get
            {
                return this.m_WindowInterval;
            }
            set
            {
				this.m_WindowInterval = Double.Parse(value.ToString());
                // The interval is capped at the window width. With a 20-wide window, setting 50
                // stores 20.
                if (this.m_WindowInterval > (double)WindowRange) this.m_WindowInterval = (double)WindowRange;
            }
        }

        public override object WindowRange
        {
            get
            {
                return (this.m_WindowMaximum - this.m_WindowMinimum);
            }
        }

		public override object TotalRange
        {
            get
            {
                return (this.dataMax - this.dataMin);
            }
        }

        public override double IntervalPercentageWindow
        {
            get
            {
                // With an interval of 5 and a window 20 wide, this returns 25.
                return (this.m_WindowInterval * 100.0) / ((double)WindowRange);
            }
            set
            {
                this.m_WindowInterval = (value * (double)WindowRange) / 100.0;
            }
        }
        public override double IntervalPercentageTotal
        {
            get
            {
                return (this.m_WindowInterval * 100.0) / ((double)TotalRange);
            }
            set
            {
                this.m_WindowInterval = (value * (double)TotalRange) / 100.0;
            }
        }
        
		public override void IntervalCountWindow(int n)
        {
            // The window is split into n equal steps. For a window 20 wide, n = 4 gives 5.
            this.m_WindowInterval = ((double)WindowRange / (double) n);
        }

		public override void IntervalCountTotal(int n)
        {
			this.m_WindowInterval = ((double)TotalRange / (double) n);
        }

        public override void IntervalFit(double totalWidth, double itemWidth)
        {
			// This goes through the WindowInterval setter, so the result is capped. With a total
			// range of 100, an item width of 30 and a total width of 600, the interval is 5.
			WindowInterval = (double)TotalRange*itemWidth/totalWidth;
		}
		
		private void CorrectScrollScale()
        {
            this.m_Scale = (double)WindowRange / (double)TotalRange;
            // The scroll is the fraction of free travel used. A data range of 0..100 with a window
            // of 20..40 gives scale 0.2 and scroll 20/80 = 0.25. A full window has no travel and
            // scroll 0.
            this.m_Scroll = this.m_Scale >= 1.0 ? 0.0 : ((this.m_WindowMinimum - this.dataMin) / ((1 - this.m_Scale) * (double)TotalRange));
		}

        protected override void CorrectWindowMinMax() 
        {
            // This is the inverse of CorrectScrollScale. With dataMin 0, a range of 100, scale 0.2
            // and scroll 0.25, the window becomes 20..40.
            this.m_WindowMinimum = this.dataMin + this.m_Scroll* (1.0 - this.m_Scale) * (double)TotalRange;
            this.m_WindowMaximum = this.m_WindowMinimum + this.m_Scale * (double)TotalRange;
        }

        public override double Map(object d_i)
        {
			double v = Double.Parse(d_i.ToString());
            double retValue = this.m_WindowMinimum;
            
            if (this.RulerType == NumericAxisType.Logarithmic)
                retValue = this.logmap(v);
            else
				retValue = this.linear(v);
  
			return retValue;
		}

        private double linear(double d_i)
        {
            // For a window of 20..40 with MapMinimum 0 and MapRange 200, a value of 30 maps to
            // 100.
            return (MapMinimum + MapRange * ((d_i - this.m_WindowMinimum) / (double)WindowRange));
        }

        private double logmap(double d_i) 
        {
			// Zero is treated as a log value of 1, and negative values use their absolute value.
			double log = d_i == 0.0 ? 1 : Math.Log(Math.Abs(d_i), LogBase);
			return MapMinimum + MapRange* (log - Exponent_min)/Exponent_Range ;
		}

        public override object MapInverse(double d_i)
        {
			object retValue;
            if (this.RulerType == NumericAxisType.Logarithmic)
                retValue = this.logmapInverse(d_i);
            else
                retValue = this.linearInverse(d_i);
            
			return retValue;
		}

        private double linearInverse(double m_i)
        {
            // This is the inverse of linear: with the same window, 100 maps back to 30.
            return (this.m_WindowMinimum + ((m_i - MapMinimum) * (double)WindowRange / MapRange));
		}

        private double logmapInverse(double d_i) 
        {
			// Converts the position back to an exponent and raises LogBase to it.
			double exponent = Exponent_min + (d_i - MapMinimum) * Exponent_Range / MapRange;
			return Math.Pow(LogBase, exponent);
		}

        public override bool ItemVisible(object d_i)
        {
            double v = Double.Parse(d_i.ToString());
            // Both window edges count as visible.
            return (v >= this.m_WindowMinimum && v <= this.m_WindowMaximum);
		}
	}
}
