/*
 * Border styles: BStyleNone is 0 and BStyleFixed is 1, by declaration order.
 */
namespace CTDROPDATELib
{
	public enum enumBorderStyle
	{
		BStyleNone,
		BStyleFixed
	}
}
