/*
 * Holds a set of settable decimal results with no logic of its own: mean and median hourly figures
 * for men and women, bonus figures, and male and female shares for four quartiles.
 */
namespace TelreNia.GenderPayGapData
{
  public class clsGenderPayGapCalculationOutput
  {
    public decimal MeanGenderPayGapForHourlyPay { get; set; }
    public decimal MeanHourlyPayRateForMen { get; set; }
    public decimal MeanHourlyPayRateForWomen { get; set; }
    public decimal MedianGenderPayGapForHourlyPay { get; set; }
    public decimal MedianHourlyPayRateForMen { get; set; }
    public decimal MedianHourlyPayRateForWomen { get; set; }
    public decimal ProportionOfMenReceivingBonusPayments { get; set; }
    public decimal ProportionOfWomenReceivingBonusPayments { get; set; }
    public decimal MeanBonusPayGenderPayGap { get; set; }
    public decimal MedianBonusPayGenderPayGap { get; set; }
    /// <summary>
    /// Each quartile keeps separate male and female values, and nothing here ties a pair together,
    /// so whoever sets them must keep them consistent.
    /// </summary>
    public decimal Quartile1MalePercentage { get; set; }
    public decimal Quartile1FemalePercentage { get; set; }
    public decimal Quartile2MalePercentage { get; set; }
    public decimal Quartile2FemalePercentage { get; set; }
    public decimal Quartile3MalePercentage { get; set; }
    public decimal Quartile3FemalePercentage { get; set; }
    public decimal Quartile4MalePercentage { get; set; }
    public decimal Quartile4FemalePercentage { get; set; }
  }
}
