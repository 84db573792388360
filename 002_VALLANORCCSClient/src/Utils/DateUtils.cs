/*
 * Date helpers for weekly ranges; each keeps the time of day.
 */
using System;

namespace VALLANOR.CCS.Client.Utils
{
    internal static class DateUtils
    {
        public static DateTime MinDate(this DateTime dt1, DateTime dt2)
        {
            return dt1 < dt2 ? dt1 : dt2;
        }

        public static DateTime NextSunday(this DateTime dt1)
        {
            if (dt1.DayOfWeek == DayOfWeek.Sunday)
            {
                return dt1;
            }

            // Moves forward 7 minus the weekday index, so Wednesday (3) adds 4.
            return dt1.AddDays(7 - (int)dt1.DayOfWeek);
        }
        public static DateTime GetMondayOfWeek(this DateTime dt1)
        {
            if (dt1.DayOfWeek == DayOfWeek.Monday)
            {
                return dt1;
            }

            // Adds 1 minus the weekday index, so Wednesday (3) goes back 2, while Sunday (0) moves
            // forward one day to the following Monday.
            return dt1.AddDays(1 - (int)dt1.DayOfWeek);
        }
    }
}
