/*
 * Holds one job's fields as plain settable properties with no checks, so status, stage and
 * percentage accept any integer.
 */
using System;
using System.Web;

namespace CyteFen.Models
{
    public class Job
    {
        public Int64 lngWPKJob { get; set; }
        public string strJobId { get; set; }
        public int lngenmJobStatus { get; set; }
        public int lngPercentageCompletion { get; set; }
        public string strData { get; set; }
        public int lngenmJobStage { get; set; }
        public DateTime dtmCreated { get; set; }
    }
}
