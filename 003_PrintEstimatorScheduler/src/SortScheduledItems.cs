using System;
using System.Collections.Generic;
using PrintEstimatorScheduler.Data;

namespace PrintEstimatorScheduler
{
    /// <summary>
    /// Orders scheduled jobs by start date, then screen order, then task index, then Id, so two
    /// distinct rows never compare equal unless their Ids match.
    /// </summary>
    public class SortScheduledItems : System.Collections.Generic.IComparer<Schedule>
    {
        #region IComparer<Schedule> Members

        public int Compare(Schedule x, Schedule y)
        {
            int retval = 0;

            //DateTime.MinValue.ToString == 1/1/0001
            //DateTime.Parse("").ToString == 1/1/1980
            DateTime xDate = x.StartDate;
            // A start date in 1980 is treated as unset, the same as DateTime.MinValue, so a real
            // 1980 date would also sort as unset.
            if (xDate.Year == 1980)
                xDate = DateTime.MinValue;
            DateTime yDate = y.StartDate;
            if (yDate.Year == 1980)
                yDate = DateTime.MinValue;

            // Dates decide the order only when both are set and differ; if either is unset, screen
            // order decides instead.
            if (xDate > DateTime.MinValue && yDate > DateTime.MinValue && xDate != yDate)
            {
                //this is the main sort if dates are set
                //this sort also works with old data created pre ScreenIndex sort
                if (xDate < yDate)
                    retval = -1;
                else
                    retval = 1;
            }
            else if (x.ScreenOrder != y.ScreenOrder)
            {
                //this is the main sort for new data and new jobs
                if (x.ScreenOrder < y.ScreenOrder)
                    retval = -1;
                else
                    retval = 1;
            }

            //this sort handles all items in the same task
            if (retval == 0)
            {
                // Same start date or same screen order: entries of one task stay together, lower
                // task index first.
                if (x.TaskIndex < y.TaskIndex)
                    retval = -1;
                else if (x.TaskIndex > y.TaskIndex)
                    retval = 1;
            }

            //this (last) sort handles successively added items; first in first printed
            //second printed and so on; or unscheduled items
            if (retval == 0)
            {
                // Id is the final tie-break, so items added later sort after earlier ones.
                if (x.Id < y.Id)
                    retval = -1;
                else if (x.Id > y.Id)
                    retval = 1;
            }

            return retval;
        }

        #endregion
    }
}
