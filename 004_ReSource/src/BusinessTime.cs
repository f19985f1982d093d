/*
 * Counts the business minutes between two timestamps on a fixed weekly schedule: 7 to 17 on
 * weekdays, 9 to 12 on Saturday, and closed on Sunday, where StartHour returns -1.
 * CalculateBusinessMinutes moves the start forward and the end backward into open hours. It then
 * adds the partial first day, the partial last day and DailyMinutes for each whole day between
 * them.
 */
using System;

namespace ReSource
{
	public class BusinessTime
	{
		public static int CalculateBusinessMinutes(DateTime DT1, DateTime DT2)
		{
			int Ret = 0;
			if (DT2 > DT1)
			{
				int StartDayHour = StartHour(DT1.DayOfWeek);
				int EndDayHour = EndHour(DT1.DayOfWeek);
				// Truncates the start to the hour and steps it forward an hour at a time until it
				// falls in an open hour, so Friday 17:30 becomes Saturday 9:00.
				for (; DT1.Hour < StartDayHour || DT1.Hour >= EndDayHour || StartDayHour == -1; 
					StartDayHour = StartHour(DT1.DayOfWeek), EndDayHour = EndHour(DT1.DayOfWeek))
					DT1 = new DateTime(DT1.Year, DT1.Month, DT1.Day, DT1.Hour, 0, 0).AddHours(1);
				StartDayHour = StartHour(DT2.DayOfWeek);
				EndDayHour = EndHour(DT2.DayOfWeek);
				// The end is floored to the previous whole hour until it is in open hours;
				// AddTicks(-1) makes an exact hour drop a full hour, so Monday 18:30 goes to 18:00
				// and then to 17:00.
				for (; DT2.Hour < StartDayHour || DT2 > DT2.Date.AddHours(EndDayHour) || StartDayHour == -1;
					StartDayHour = StartHour(DT2.DayOfWeek), EndDayHour = EndHour(DT2.DayOfWeek))
					DT2 = new DateTime(DT2.AddTicks(-1).Ticks / TimeSpan.TicksPerHour * TimeSpan.TicksPerHour);
				// If the end is not after the start once both are adjusted, for example when both
				// fall in the same closed stretch, the result stays 0.
				if (DT2 > DT1)
				{
					if (DT1.Date == DT2.Date)
						Ret = (int)Math.Ceiling((DT2 - DT1).TotalMinutes);
					else
					{
						int DaysInBetween = 0;
						DateTime CheckDay = new DateTime(DT1.Year, DT1.Month, DT1.Day, 0, 0, 0);
						// Only days strictly between the first and last day add their full
						// DailyMinutes.
						for (; CheckDay < DT2; CheckDay = CheckDay.AddDays(1))
						{
							if (CheckDay.Date != DT1.Date && CheckDay.Date != DT2.Date)
								DaysInBetween += DailyMinutes(CheckDay.DayOfWeek);
						}
						Ret = 0;
						// For Friday 16:00 to Monday 8:00 this gives 60 on Friday, 180 on
						// Saturday, 0 on Sunday and 60 on Monday, 300 in all.
						CheckDay = new DateTime(DT1.Year, DT1.Month, DT1.Day, EndHour(DT1.DayOfWeek), 0, 0);
						Ret += (int)Math.Ceiling((CheckDay - DT1).TotalMinutes);
						CheckDay = new DateTime(DT2.Year, DT2.Month, DT2.Day, StartHour(DT2.DayOfWeek), 0, 0);
						Ret += (int)Math.Ceiling((DT2 - CheckDay).TotalMinutes);
						Ret += DaysInBetween;
					}
				}
			}
			return Ret;
		}

		public static int StartHour(DayOfWeek DayToCheck)
		{
			int Ret = -1;
			switch (DayToCheck)
			{
				case DayOfWeek.Monday:
				case DayOfWeek.Tuesday:
				case DayOfWeek.Wednesday:
				case DayOfWeek.Thursday:
				case DayOfWeek.Friday:
					Ret = 7;
					break;
				case DayOfWeek.Saturday:
					Ret = 9;
					break;
			}
			return Ret;
		}

		public static int EndHour(DayOfWeek DayToCheck)
		{
			int Ret = -1;
			switch (DayToCheck)
			{
				case DayOfWeek.Monday:
				case DayOfWeek.Tuesday:
				case DayOfWeek.Wednesday:
				case DayOfWeek.Thursday:
				case DayOfWeek.Friday:
					Ret = 17;
					break;
				case DayOfWeek.Saturday:
					Ret = 12;
					break;
			}
			return Ret;
		}

		public static int DailyMinutes(DayOfWeek DayToCheck)
		{
			// Weekdays give (17-7)*60=600, Saturday gives 180, and Sunday gives 0.
			int Ret = (EndHour(DayToCheck) - StartHour(DayToCheck)) * 60;
			if (Ret < 0)
				Ret = 0;
			return Ret;
		}
	}
}
