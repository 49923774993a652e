/*
 * Today display choices: TodayNone is 0, TodayDate 1 and TodayText 2, by position.
 */
namespace CTDROPDATELib
{
	public enum enumTodayFormat
	{
		TodayNone,
		TodayDate,
		TodayText
	}
}
