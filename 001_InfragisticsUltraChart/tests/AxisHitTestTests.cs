/*
 * Checks how a continuous numeric axis maps data values to pixels and back, under linear and
 * logarithmic rulers and under a zoomed and scrolled window. It then reaches the chart's
 * non-public hit test and core through reflection and checks that a hit can be traced back from
 * its point. It also checks that the design-time proxies report an error when their assembly
 * cannot be loaded.
 */
using System;
using System.Data;
using System.Drawing;
using System.Reflection;
using Infragistics.UltraChart.Core;
using Infragistics.UltraChart.Core.Layers;
using Infragistics.UltraChart.Core.Primitives;
using Infragistics.UltraChart.Shared.Styles;
using Infragistics.Win.UltraWinChart;
using Infragistics.Win.UltraWinChart.WinChartHelper;
using Xunit;

public class AxisHitTestTests
{
	private const string DesignAssembly = "Infragistics.Win.UltraChart.v6.2.Design, Version=6.2.20062.34, Culture=neutral, PublicKeyToken=7dd5c3163f2cd0cb";

	/// <summary>
	/// Builds an X axis over continuous data with no chart attached: min..max is the data range and
	/// mapMin..mapMax is the pixel span it is drawn across.
	/// </summary>
	private static SetAxis3D Axis(double min, double max, double mapMin, double mapMax)
	{
		SetAxis3D axis = new SetAxis3D(null, null, AxisNumber.X_Axis, SetLabelAxisType.ContinuousData);
		axis.Minimum = min;
		axis.Maximum = max;
		axis.MapMinimum = mapMin;
		axis.MapMaximum = mapMax;
		return axis;
	}

	[Fact]
	public void LinearRulerMapsTheDataRangeOntoThePixelsAndBack()
	{
		SetAxis3D axis = Axis(0, 100, 50, 450);
		// Linear mapping: 50 + (25 - 0) / (100 - 0) * (450 - 50) = 50 + 100 = 150, and MapInverse
		// takes 150 back to 25.
		Assert.Equal(150.0, axis.Map(25), 6);
		Assert.Equal(25.0, (double)axis.MapInverse(axis.Map(25)), 6);
	}

	[Fact]
	public void LogRulerGivesEachPowerOfTheBaseAnEqualShare()
	{
		SetAxis3D axis = Axis(1, 1000, 0, 300);
		axis.RulerType = NumericAxisType.Logarithmic;
		// The three decades 1..10, 10..100 and 100..1000 share 300 pixels, 100 each, so 10 maps to
		// 100 and 100 maps to 200.
		Assert.Equal(100.0, axis.Map(10), 6);
		Assert.Equal(200.0, axis.Map(100), 6);
		Assert.Equal(100.0, (double)axis.MapInverse(200), 6);
	}

	[Fact]
	public void ScrolledWindowStaysInsideTheDataAndCapsTheInterval()
	{
		SetAxis3D axis = Axis(0, 100, 0, 400);
		// Scale 0.2 shows a fifth of the range, 20 units, and Scroll 1.0 pushes that window to the
		// far end, 80..100. Pixels 0..400 then cover 80..100, so 80 maps to 0, the middle pixel
		// 200 maps back to 90, and 50 falls outside the window.
		axis.Scale = 0.2;
		axis.Scroll = 1.0;
		Assert.Equal(80.0, (double)axis.WindowMinimum, 6);
		Assert.Equal(100.0, (double)axis.WindowMaximum, 6);
		Assert.Equal(0.0, axis.Map(80), 6);
		Assert.Equal(90.0, (double)axis.MapInverse(200), 6);
		Assert.False(axis.ItemVisible(50));
		// An interval of 50 is wider than the 20-unit window, so it is cut back to 20.
		axis.WindowInterval = 50;
		Assert.Equal(20.0, (double)axis.WindowInterval, 6);
	}

	[Fact]
	public void AWindowOverTheWholeRangeFollowsANewMaximum()
	{
		SetAxis3D axis = Axis(0, 100, 0, 400);
		axis.WindowMinimum = 0;
		axis.WindowMaximum = 100;
		// A window that spanned the whole old range stretches to the new maximum, so 100 now lands
		// halfway across 0..400, at 200.
		axis.Maximum = 200;
		Assert.Equal(200.0, (double)axis.WindowMaximum, 6);
		Assert.Equal(200.0, axis.Map(100), 6);
	}

	[Fact]
	public void HitTestFindsAColumnAndAPointThatHitsItBack()
	{
		DataTable table = new DataTable();
		table.Columns.Add("Year", typeof(string));
		table.Columns.Add("Sales", typeof(double));
		table.Rows.Add("A", 10.0);
		table.Rows.Add("B", 30.0);
		UltraChart chart = new UltraChart();
		chart.Size = new Size(400, 300);
		chart.Data.DataSource = table;
		chart.Data.DataBind();

		// HitTest is not public, so it is looked up by reflection with its exact parameter list
		// and called with 1, 0, null and null, which must yield the box whose value is 30.
		MethodInfo hitTest = typeof(UltraChart).GetMethod("HitTest", BindingFlags.NonPublic | BindingFlags.Instance, null,
			new Type[] { typeof(int), typeof(int), typeof(Primitive), typeof(object) }, null);
		ReverseHitTest hit = (ReverseHitTest)hitTest.Invoke(chart, new object[] { 1, 0, null, null });

		Assert.IsType<Box>(hit.Primitive);
		Assert.Equal(30.0, hit.Primitive.Value);
		ChartCore core = (ChartCore)typeof(UltraChart).GetField("chartCore", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(chart);
		// The reverse check: the hit's ExclusivePoint, passed to the private chartCore, must
		// resolve to the very same primitive.
		Assert.Same(hit.Primitive, core.GetChartPrimitiveFromPoint(hit.ExclusivePoint));
	}

	[Fact]
	public void ProxiesReportAnErrorWhenTheDesignAssemblyIsAbsent()
	{
		// The design assembly cannot be loaded here, so each proxy must set Error, and the wizard
		// proxy a non-empty Message, for the test to pass.
		ChartWizardProxy wizard = new ChartWizardProxy(DesignAssembly);
		Assert.True(wizard.Error);
		Assert.NotEqual("", wizard.Message);
		wizard.Dispose();
		Assert.True(new DefaultPresetProxy(DesignAssembly).Error);
	}
}
