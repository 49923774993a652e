/*
 * Selection looks are numbered 0 to 4 by order, from SelectRegular through SelectRound.
 */
namespace CTDROPDATELib
{
	public enum enumSelectType
	{
		SelectRegular,
		SelectFlat,
		SelectRaised,
		SelectLowered,
		SelectRound
	}
}
