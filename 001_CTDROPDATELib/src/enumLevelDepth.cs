/*
 * Level depths: LevelNone is 0, LevelTitle 1 and LevelHeader 2, by declaration order.
 */
namespace CTDROPDATELib
{
	public enum enumLevelDepth
	{
		LevelNone,
		LevelTitle,
		LevelHeader
	}
}
