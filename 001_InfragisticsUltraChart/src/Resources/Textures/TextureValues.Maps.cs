/*
 * Creates one 16 by 16 byte height map per texture name and assigns each to its static field. This
 * runs once, before the first use of TextureValues. Each map holds 256 entries, all 0 because new
 * byte arrays start zeroed.
 */
namespace Infragistics.UltraChart.Resources.Textures
{
	using System;

	/// <summary>
	/// The preset height maps. Their art is missing: each is a blank placeholder map.
	/// </summary>
	internal sealed partial class TextureValues
	{
		/// <summary>
		/// Side length shared by every map. Code that indexes a map as [row, column] must keep both
		/// indices between 0 and 15, or the array throws IndexOutOfRangeException.
		/// </summary>
		private const int MapSize = 16;

		/// <summary>
		/// A static constructor runs once per application domain, so these arrays are created once
		/// and shared by every reader of the fields.
		/// </summary>
		static TextureValues()
		{
			arrow = new Byte[MapSize, MapSize];
			bars = new Byte[MapSize, MapSize];
			blocks = new Byte[MapSize, MapSize];
			boxes = new Byte[MapSize, MapSize];
			button = new Byte[MapSize, MapSize];
			canvas = new Byte[MapSize, MapSize];
			carpet = new Byte[MapSize, MapSize];
			circle = new Byte[MapSize, MapSize];
			cloud = new Byte[MapSize, MapSize];
			crackle = new Byte[MapSize, MapSize];
			crownJewels = new Byte[MapSize, MapSize];
			darkGrain = new Byte[MapSize, MapSize];
			diamonds = new Byte[MapSize, MapSize];
			eye = new Byte[MapSize, MapSize];
			fabricA = new Byte[MapSize, MapSize];
			fabricB = new Byte[MapSize, MapSize];
			grainA = new Byte[MapSize, MapSize];
			grainB = new Byte[MapSize, MapSize];
			grainC = new Byte[MapSize, MapSize];
			grate = new Byte[MapSize, MapSize];
			horizontal = new Byte[MapSize, MapSize];
			lightGrain = new Byte[MapSize, MapSize];
			metalCurtains = new Byte[MapSize, MapSize];
			moltenRock = new Byte[MapSize, MapSize];
			needles = new Byte[MapSize, MapSize];
			nubs = new Byte[MapSize, MapSize];
			paperTowel = new Byte[MapSize, MapSize];
			rings = new Byte[MapSize, MapSize];
			speckle = new Byte[MapSize, MapSize];
			staples = new Byte[MapSize, MapSize];
			treeRoots = new Byte[MapSize, MapSize];
			tvStatic = new Byte[MapSize, MapSize];
			twirlA = new Byte[MapSize, MapSize];
			twirlB = new Byte[MapSize, MapSize];
			vague = new Byte[MapSize, MapSize];
			vertical = new Byte[MapSize, MapSize];
			weave = new Byte[MapSize, MapSize];
			wood = new Byte[MapSize, MapSize];
		}
	}
}
