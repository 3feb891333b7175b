/*
 * Pairs an addition or deduction ID with the portal process state reported for it.
 */
using GalneRen.Portal.Enums;

namespace VALRAVAN.Classes.WebAPI.DTOs.Request
{
    public class AdditionDeductionProcessStateDto
    {
        public string Id { get; set; }
        public PortalProcessState enmProcessState { get; set; }
    }
}
