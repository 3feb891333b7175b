/*
 * Holds one record's hours, gender text, pay, hourly rate, bonus and relevance flag as plain
 * settable properties, with no validation.
 */
using System.Dynamic;


namespace TelreNia.GenderPayGapData
{
  public class clsGenderPayGapDataOutput
  {
    public decimal HoursWorked { get; set; }
    public string Gender { get; set; }
    public decimal TotalPayInPeriod { get; set; }
    public decimal HourlyRate { get; set; }
    public decimal TotalBonusInPeriod { get; set; }
    public bool FullPayRelevantEmployee { get; set; }



  }
}
