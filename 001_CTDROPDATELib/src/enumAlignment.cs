/*
 * Alignment choices: by position, AlignLeft is 0, AlignRight 1 and AlignCenter 2.
 */
namespace CTDROPDATELib
{
	public enum enumAlignment
	{
		AlignLeft,
		AlignRight,
		AlignCenter
	}
}
