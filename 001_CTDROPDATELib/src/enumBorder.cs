/*
 * Border choices are numbered 0 to 3 by order, from BorderRegular through BorderLowered.
 */
namespace CTDROPDATELib
{
	public enum enumBorder
	{
		BorderRegular,
		BorderNone,
		BorderRaised,
		BorderLowered
	}
}
