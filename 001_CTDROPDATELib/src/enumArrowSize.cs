/*
 * Arrow sizes: ArrowSmall is 0 and ArrowLarge is 1, set by declaration order.
 */
namespace CTDROPDATELib
{
	public enum enumArrowSize
	{
		ArrowSmall,
		ArrowLarge
	}
}
