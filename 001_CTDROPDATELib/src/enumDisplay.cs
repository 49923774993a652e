/*
 * Display modes: DisplayRegular is 0 and DisplayFlat is 1, by declaration order.
 */
namespace CTDROPDATELib
{
	public enum enumDisplay
	{
		DisplayRegular,
		DisplayFlat
	}
}
