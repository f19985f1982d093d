using System.Xml.Serialization;
using ReSource;

namespace PrintEstimatorScheduler.Data
{
    /// <summary>
    /// Result object for a launch. It declares no members of its own.
    /// </summary>
    public class SchedulerOutput : ReSourceObject
    {
        #region Constructors
        public SchedulerOutput()
            : base()
        {
            
        }
        #endregion
    }
}
