/*
 * Converts between DateTime and whole minutes since 1 January 2011; ToMinutes truncates, so
 * 2011-01-02 12:00:30 gives 2160.
 */
using System;
namespace Fieldbus.Time
{
	internal class EpochMinuteConverter
	{
		internal static uint ToMinutes(DateTime value)
		{
			DateTime dateTime = new DateTime(2011, 1, 1);
			return (uint)(value - dateTime).TotalMinutes;
		}

		internal static DateTime FromMinutes(long minutes)
		{
			TimeSpan timeSpan = TimeSpan.FromMinutes(minutes);
			DateTime dateTime = new DateTime(2011, 1, 1);
			return dateTime + timeSpan;
		}
	}
}
