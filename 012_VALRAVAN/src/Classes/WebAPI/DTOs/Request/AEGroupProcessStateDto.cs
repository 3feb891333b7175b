/*
 * Pairs a string identifier with a PortalProcessState value sent in a request.
 */
using GalneRen.Portal.Enums;

namespace VALRAVAN.Classes.WebAPI.DTOs.Request
{
    public class AEGroupProcessStateDto
    {
        public string Id { get; set; }
        public PortalProcessState enmProcessState { get; set; }
    }
}
