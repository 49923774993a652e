/*
 * Field orders: Format_MMDDYY is 0, Format_DDMMYY 1 and Format_YYMMDD 2, by position.
 */
namespace CTDROPDATELib
{
	public enum enumTimeFormat
	{
		Format_MMDDYY,
		Format_DDMMYY,
		Format_YYMMDD
	}
}
