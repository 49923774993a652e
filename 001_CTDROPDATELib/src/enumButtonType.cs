/*
 * Button types: ButtonNone is 0, ButtonFlat 1 and ButtonThreeD 2, by declaration order.
 */
namespace CTDROPDATELib
{
	public enum enumButtonType
	{
		ButtonNone,
		ButtonFlat,
		ButtonThreeD
	}
}
