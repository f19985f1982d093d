using System.Xml.Serialization;
using ReSource;

namespace PrintEstimatorScheduler.Data
{
    /// <summary>
    /// Result object for a launch: the id of the job's project-end milestone, handed back as XML.
    /// </summary>
    public class SchedulerOutput : ReSourceObject
    {
        public int ProjectEndId { get; set; }

        #region Constructors
        public SchedulerOutput()
            : base()
        {
            
        }
        #endregion
    }
}
