namespace Infragistics.UltraChart.Shared.Styles
{
	/// <summary>
	/// Dash pattern of a line.
	/// </summary>
	public enum LineDrawStyle
	{
		Solid,
		Dash,
		Dot,
		DashDot,
		DashDotDot
	}

	/// <summary>
	/// Shape drawn at the end of a line.
	/// </summary>
	public enum LineCapStyle
	{
		NoAnchor,
		ArrowAnchor,
		DiamondAnchor,
		RoundAnchor,
		SquareAnchor
	}

	/// <summary>
	/// How a paint element fills its area.
	/// </summary>
	public enum PaintElementType
	{
		None,
		SolidFill,
		Gradient
	}

	/// <summary>
	/// Direction of a gradient fill.
	/// </summary>
	public enum GradientStyle
	{
		None,
		Horizontal,
		Vertical
	}

	/// <summary>
	/// Marker shape of a point.
	/// </summary>
	public enum PointIcon
	{
		Character,
		Circle,
		Square
	}

	/// <summary>
	/// Size of a point marker.
	/// </summary>
	public enum SymbolIconSize
	{
		Small,
		Medium,
		Large
	}

	/// <summary>
	/// Height maps for textured fills.
	/// </summary>
	public enum TexturePresets
	{
		Arrow, Bars, Blocks, Boxes, Button, Canvas, Carpet, Circle, Cloud, Crackle, CrownJewels,
		DarkGrain, Diamonds, Eye, FabricA, FabricB, GrainA, GrainB, GrainC, Grate, Horizontal,
		LightGrain, MetalCurtains, MoltenRock, Needles, Nubs, PaperTowel, Rings, Speckle, Staples,
		TreeRoots, TVStatic, TwirlA, TwirlB, Vague, Vertical, Weave, Wood, CustomImage
	}
}
