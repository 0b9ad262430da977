/*
 * Tests the chart's resource classes without rendering a chart. The tests cover keyword
 * replacement in label formats, cloning and component hand-off in chart collections, and Location
 * serialization and matching. They also check overflow, collision, size and offset on axis labels,
 * appearance defaults, and range-checked setters. CountingComponent implements IChartComponent and
 * only counts Invalidate calls, so a test can assert how many redraws a change asked for.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using Infragistics.UltraChart.Core.Primitives;
using Infragistics.UltraChart.Core.Util;
using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Shared.Styles;
using Xunit;

public class ResourcesTests
{
	/// <summary>A chart component that counts the redraws asked of it.</summary>
	private class CountingComponent : IChartComponent
	{
		/// <summary>
		/// Goes up by one on each Invalidate call, whatever the cache level.
		/// </summary>
		public int Invalidations;

		public RenderingType RenderingType { get { return RenderingType.Image; } }
		public ChartAppearance GetChartAppearance(ChartAppearanceTypes type) { return null; }
		public void Invalidate(CacheLevel level) { this.Invalidations++; }
		public object GetComponentInfo() { return new ArrayList(); }
		public bool IsDesignMode() { return false; }
		public void ResetDemoData() { }
	}

	/// <summary>
	/// Wraps text in a Text primitive that is aligned to the near edge both ways, so the measured
	/// text starts at the corner of its bounds.
	/// </summary>
	private static AxisLabelInfo Label(Rectangle bounds, string text)
	{
		AxisLabelInfo info = new AxisLabelInfo();
		LabelStyle style = new LabelStyle();
		style.HorizontalAlign = StringAlignment.Near;
		style.VerticalAlign = StringAlignment.Near;
		info.TextPrimitive = new Text(bounds, text, style);
		return info;
	}

	#region LabelFormatter

	[Fact]
	public void LabelFormatterReplacesKeywordsWithTheirFormattedValues()
	{
		Hashtable env = new Hashtable();
		env["ITEM_LABEL"] = "2024";
		env["DATA_VALUE"] = 3.14159;
		env["TODAY_DATE"] = new DateTime(2024, 5, 6);

		// Each keyword in angle brackets may carry a format after the colon, which is applied to
		// its value from env. The expected text is built with the same format call, so the result
		// matches under any culture.
		Assert.Equal("2024: " + 3.14159.ToString("00.00"), LabelFormatter.replaceKeywords(env, "<ITEM_LABEL>: <DATA_VALUE:00.00>"));
		Assert.Equal("Sales Stats(2024年05月06日)", LabelFormatter.replaceKeywords(env, "Sales Stats(<TODAY_DATE:yyyy年MM月dd日>)"));
	}

	[Fact]
	public void LabelFormatterLeavesUnknownKeywordsAndEmptiesNullValues()
	{
		Hashtable env = new Hashtable();
		env["SERIES_LABEL"] = null;

		// PERCENT_VALUE is missing from env, so its tag stays as written; SERIES_LABEL is present
		// but null, so it becomes empty text.
		Assert.Equal("<PERCENT_VALUE:#>% []", LabelFormatter.replaceKeywords(env, "<PERCENT_VALUE:#>% [<SERIES_LABEL>]"));
	}

	#endregion

	#region ChartCollectionBase

	[Fact]
	public void CollectionCloneCopiesEveryItem()
	{
		AxisLabelInfoCollection labels = new AxisLabelInfoCollection();
		AxisLabelInfo a = new AxisLabelInfo();
		a.ValueToMap = 7;
		labels.Add(a);

		// The copy holds a new AxisLabelInfo with the same ValueToMap, not the original instance.
		AxisLabelInfoCollection copy = (AxisLabelInfoCollection)labels.Clone();

		Assert.Single(copy);
		Assert.NotSame(a, copy[0]);
		Assert.Equal(7, copy[0].ValueToMap);
	}

	[Fact]
	public void CollectionHandsItsComponentToItemsAndRedrawsOnChange()
	{
		CountingComponent first = new CountingComponent();
		CountingComponent second = new CountingComponent();
		NumericDataPointCollection points = new NumericDataPointCollection(first);
		NumericDataPoint point = new NumericDataPoint(1.0, "a");

		// Adding the point hands it the collection's component and asks for one redraw. After
		// SetComponent the point reports to the second component, and changing its value
		// invalidates that component once.
		points.Add(point);
		Assert.Same(first, point.ChartComponent);
		Assert.Equal(1, first.Invalidations);

		points.SetComponent(second);
		Assert.Same(second, point.ChartComponent);
		point.Value = 2.0;
		Assert.Equal(1, second.Invalidations);
	}

	[Fact]
	public void CollectionFindsItsItemsThroughIList()
	{
		AxisLabelInfoCollection labels = new AxisLabelInfoCollection();
		AxisLabelInfo a = new AxisLabelInfo();
		labels.Add(new AxisLabelInfo());
		labels.Add(a);

		// a is found at index 1, behind another AxisLabelInfo at index 0.
		Assert.Equal(1, ((IList)labels).IndexOf(a));
		Assert.True(((IList)labels).Contains(a));
	}

	#endregion

	#region Location

	[Fact]
	public void LocationSerializesOnlyWhenChangedAndClonesEqual()
	{
		Location location = new Location();
		// A fresh Location has nothing to serialize. Setting Type and LocationX makes it differ
		// from a default one; its clone matches it, and Match is false against a default Location
		// or null.
		Assert.False(location.ShouldSerialize());

		location.Type = LocationType.Pixels;
		location.LocationX = 12.5;

		Assert.True(location.ShouldSerialize());
		Assert.True(location.Clone().Match(location));
		Assert.False(location.Match(new Location()));
		Assert.False(location.Match(null));
	}

	#endregion

	#region AxisLabelInfoCollection

	[Fact]
	public void LabelsOverflowWhenTheirTextDoesNotFitTheBounds()
	{
		AxisLabelInfoCollection labels = new AxisLabelInfoCollection();
		labels.Add(Label(new Rectangle(0, 0, 300, 40), "Fits"));
		Assert.False(labels.FindTextOverflow());

		// A 4 by 4 pixel box cannot hold this text, and one overflowing label is enough for the
		// collection to report overflow.
		labels.Add(Label(new Rectangle(0, 50, 4, 4), "Far too long for four pixels"));
		Assert.True(labels.FindTextOverflow());
	}

	[Fact]
	public void LabelsCollideOnlyWhenTheirDrawnTextOverlaps()
	{
		AxisLabelInfoCollection labels = new AxisLabelInfoCollection();
		labels.Add(Label(new Rectangle(0, 0, 200, 30), "2023"));
		labels.Add(Label(new Rectangle(0, 100, 200, 30), "2024"));
		Assert.False(labels.FindCollisions());

		// Moving the second label to Y = 5 lays it over the first, whose 30-pixel height spans
		// 0..30.
		labels[1].TextPrimitive.bounds.Y = 5;
		Assert.True(labels.FindCollisions());
	}

	[Fact]
	public void LabelSizeAndOffsetFollowTheMeasuredText()
	{
		AxisLabelInfoCollection labels = new AxisLabelInfoCollection();
		labels.Add(Label(new Rectangle(0, 0, 200, 30), "A"));
		labels.Add(Label(new Rectangle(0, 40, 200, 30), "A much longer label"));

		// The widest label sets the maximum width, measured by the same Platform call. Offset then
		// shifts every label's bounds by (10, 5), so (0, 40) becomes (10, 45).
		SizeF longest = Platform.GetLabelSizePixels("A much longer label", labels[1].TextPrimitive.labelStyle);
		Assert.Equal(longest.Width, labels.GetMaxLabelSize().Width);

		labels.Offset(10, 5);
		Assert.Equal(new Rectangle(10, 45, 200, 30), labels[1].TextPrimitive.bounds);
	}

	#endregion

	#region Defaults

	[Fact]
	public void FreshAppearancesHoldTheirDeclaredDefaults()
	{
		foreach (ChartAppearance app in new ChartAppearance[] { new Cone3DAppearance(), new Pyramid3DAppearance() })
		{
			PropertyDescriptor axis = TypeDescriptor.GetProperties(app)["Axis"];
			// The Axis property's current value must equal the value in its DefaultValue
			// attribute, for both the cone and the pyramid appearance.
			Assert.Equal(((DefaultValueAttribute)axis.Attributes[typeof(DefaultValueAttribute)]).Value, axis.GetValue(app));
		}
		Assert.False(new RadarChartAppearance().ShouldSerialize());
	}

	[Fact]
	public void ResetOwnersLabelStyleGivesTheGanttChartItsOwnLinkedCopy()
	{
		CountingComponent component = new CountingComponent();
		GanttChartAppearance gantt = new GanttChartAppearance(component);
		gantt.ResetOwnersLabelStyle();
		// The count is taken after the reset, so only the color change is measured. That change
		// must leave the shared default black and add exactly one redraw, which shows the gantt
		// has its own copy still linked to the component.
		int redraws = component.Invalidations;

		gantt.OwnersLabelStyle.FontColor = Color.Red;
		Assert.Equal(Color.Black, DefaultConstants.D_GanttChartOwnersLabelStyle.FontColor);
		Assert.Equal(redraws + 1, component.Invalidations);
	}

	#endregion

	#region Range validation

	[Fact]
	public void AppearanceSettersRefuseOutOfRangeValuesAndKeepTheOldOne()
	{
		CountingComponent component = new CountingComponent();
		Funnel3DAppearance funnel = new Funnel3DAppearance(component);
		double radius = funnel.RadiusMin;

		// 1.5 is out of range for RadiusMin, so the setter throws, keeps the old value and asks
		// for no redraw.
		Assert.Throws<ArgumentOutOfRangeException>(() => funnel.RadiusMin = 1.5);
		Assert.Equal(radius, funnel.RadiusMin);
		Assert.Equal(0, component.Invalidations);

		CandleChartAppearance candle = new CandleChartAppearance(component);
		// SkipN rejects -1; the valid 3 is stored and causes the only redraw counted on this
		// component.
		Assert.Throws<ArgumentOutOfRangeException>(() => candle.SkipN = -1);
		candle.SkipN = 3;
		Assert.Equal(3, candle.SkipN);
		Assert.Equal(1, component.Invalidations);
	}

	#endregion
}
