/*
 * Builds a two-dimensional byte array that serves as a texture height map, indexed as [row,
 * column]. For a preset, it returns one of the static arrays held by the class; for a bitmap, it
 * computes the array from the image. The overload that takes both a preset and a bitmap uses the
 * bitmap only when the preset is CustomImage and the bitmap is not null, and otherwise falls back
 * to the preset lookup. Unmatched presets and a null bitmap both yield a new 1x1 array holding a
 * single zero.
 */
namespace Infragistics.UltraChart.Resources.Textures
{
	using System;
	using System.Drawing;

	internal sealed partial class TextureValues
	{
		/// <summary>
		/// The private constructor stops instances from being created, since every member is
		/// static.
		/// </summary>
		private TextureValues(){}

		/// <summary>
		/// FromPreset returns these arrays by reference, so every caller shares the same instance.
		/// The readonly modifier only stops the field from being reassigned; it does not stop
		/// callers from changing the elements.
		/// </summary>
		internal static readonly Byte[,] arrow;
		internal static readonly Byte[,] bars;
		internal static readonly Byte[,] blocks;
		internal static readonly Byte[,] boxes;
		internal static readonly Byte[,] button;
		internal static readonly Byte[,] canvas;
		internal static readonly Byte[,] carpet;
		internal static readonly Byte[,] circle;
		internal static readonly Byte[,] cloud;
		internal static readonly Byte[,] crackle;
		internal static readonly Byte[,] crownJewels;
		internal static readonly Byte[,] darkGrain;
		internal static readonly Byte[,] diamonds;
		internal static readonly Byte[,] eye;
		internal static readonly Byte[,] fabricA;
		internal static readonly Byte[,] fabricB;
		internal static readonly Byte[,] grainA;
		internal static readonly Byte[,] grainB;
		internal static readonly Byte[,] grainC;
		internal static readonly Byte[,] grate;
		internal static readonly Byte[,] horizontal;
		internal static readonly Byte[,] lightGrain;
		internal static readonly Byte[,] metalCurtains;
		internal static readonly Byte[,] moltenRock;
		internal static readonly Byte[,] needles;
		internal static readonly Byte[,] nubs;
		internal static readonly Byte[,] paperTowel;
		internal static readonly Byte[,] rings;
		internal static readonly Byte[,] speckle;
		internal static readonly Byte[,] staples;
		internal static readonly Byte[,] treeRoots;
		internal static readonly Byte[,] tvStatic;
		internal static readonly Byte[,] twirlA;
		internal static readonly Byte[,] twirlB;
		internal static readonly Byte[,] vague;
		internal static readonly Byte[,] vertical;
		internal static readonly Byte[,] weave;
		internal static readonly Byte[,] wood;
		/// <summary>
		/// A CustomImage preset with a null bitmap falls through to the switch. The switch has no
		/// CustomImage case, so that input ends with the 1x1 default array.
		/// </summary>
		internal static Byte[,] FromPreset( Infragistics.UltraChart.Shared.Styles.TexturePresets preset, Bitmap customImage )
		{
			if ( preset == Infragistics.UltraChart.Shared.Styles.TexturePresets.CustomImage && customImage != null )
			{
				return TextureValues.FromImage( customImage );
			}
			return TextureValues.FromPreset( preset );
		}

		/// <summary>
		/// Each named preset maps to its matching field.
		/// </summary>
		internal static Byte[,] FromPreset( Infragistics.UltraChart.Shared.Styles.TexturePresets preset )
		{
			switch ( preset )
			{
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.Arrow :
					return arrow;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.Bars :
					return bars;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.Blocks :
					return blocks;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.Boxes :
					return boxes;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.Button :
					return button;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.Canvas :
					return canvas;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.Carpet :
					return carpet;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.Circle :
					return circle;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.Cloud :
					return cloud;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.Crackle :
					return crackle;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.CrownJewels :
					return crownJewels;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.DarkGrain :
					return darkGrain;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.Diamonds :
					return diamonds;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.Eye :
					return eye;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.FabricA :
					return fabricA;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.FabricB :
					return fabricB;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.GrainA :
					return grainA;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.GrainB :
					return grainB;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.GrainC :
					return grainC;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.Grate :
					return grate;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.Horizontal :
					return horizontal;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.LightGrain :
					return lightGrain;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.MetalCurtains :
					return metalCurtains;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.MoltenRock :
					return moltenRock;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.Needles :
					return needles;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.Nubs :
					return nubs;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.PaperTowel :
					return paperTowel;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.Rings :
					return rings;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.Speckle :
					return speckle;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.Staples :
					return staples;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.TVStatic :
					return tvStatic;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.TreeRoots :
					return treeRoots;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.TwirlA :
					return twirlA;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.TwirlB :
					return twirlB;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.Vague :
					return vague;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.Vertical :
					return vertical;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.Weave :
					return weave;
				case Infragistics.UltraChart.Shared.Styles.TexturePresets.Wood :
					return wood;
				default :
					// This is a new array each time, so a caller that writes into it does not
					// affect any other caller.
					return new Byte[1,1];
			}
		}

		internal static Byte[,] FromImage( Bitmap textureBmp )
		{
			// A null bitmap gives the same 1x1 zero array as an unmatched preset, so callers
			// always receive a usable array and never null.
			if ( textureBmp == null ) // early exit
			{
				return new Byte[1,1];
			}

			// The minimum starts at 255, the highest possible grey value, so the first pixel
			// examined always lowers it or leaves it equal.
			Int32 min = Byte.MaxValue;
			GraphicsUnit gu = GraphicsUnit.Pixel;
			// GetBounds is asked for pixel units, and the width and height are then truncated to
			// integers to size the array and bound the loops.
			RectangleF imgBounds = textureBmp.GetBounds( ref gu );

			Int32 width  = (Int32) imgBounds.Width;
			Int32 height = (Int32) imgBounds.Height;

			// Rows follow the image height and columns follow the width, so element [h, w]
			// corresponds to GetPixel(w, h). If either dimension is zero, the array is empty, both
			// loops are skipped, and the empty array is returned.
			Byte [,] textureAry = new Byte [height, width];

			// go thru each pixel, 
			// and then record the color as 
			// 'height' into the 'height map'
			for ( Int32 w = 0; w < width; w++ )
			{
				for ( Int32 h = 0; h < height; h++ )
				{
					// find the greyscale value for that pixel and deal with it
					Color pixelColor = textureBmp.GetPixel( w, h );
					// The integer average truncates and ignores alpha. For example, R=10, G=20,
					// B=31 gives 61/3 = 20. The maximum is 765/3 = 255, which still fits in a
					// byte.
					Int32 grey = ( pixelColor.R + pixelColor.G + pixelColor.B ) / 3;
					if ( grey < min )
					{
						min = grey;
					}
					textureAry[ h, w ] = (Byte)grey;
				}
			}

			// now make the 'baseline' == 'min'
			// which means that it's now based at 0 height.
			for ( Int32 w = 0; w < width; w++ )
			{
				for ( Int32 h = 0; h < height; h++ )
				{
					// Every stored value is at least the minimum, so the subtraction never wraps
					// below zero. For example, greys of 40, 100 and 200 with a minimum of 40
					// become 0, 60 and 160, so the darkest pixel always ends at zero.
					textureAry[h, w] = (byte) (textureAry[h, w] - min);
				}
			}

			// The returned array is freshly allocated on every call, so its contents belong to the
			// caller.
			return textureAry;
		}
	}
}
