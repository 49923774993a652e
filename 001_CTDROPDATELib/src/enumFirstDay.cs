/*
 * Week start days run from DaySunday at 0 to DaySaturday at 6, and reordering shifts every value.
 */
namespace CTDROPDATELib
{
	public enum enumFirstDay
	{
		DaySunday,
		DayMonday,
		DayTuesday,
		DayWednesday,
		DayThursday,
		DayFriday,
		DaySaturday
	}
}
