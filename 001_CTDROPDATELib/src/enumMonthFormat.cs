/*
 * Month formats: MonthNumeric is 0, MonthLong 1 and MonthShort 2, by declaration order.
 */
namespace CTDROPDATELib
{
	public enum enumMonthFormat
	{
		MonthNumeric,
		MonthLong,
		MonthShort
	}
}
