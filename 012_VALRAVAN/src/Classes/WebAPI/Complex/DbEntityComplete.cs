/*
 * Pairs a list of beneficiaries with a list of clsResult entries under the same name.
 */
using System.Collections.Generic;

namespace VALRAVAN.Classes.WebAPI.Complex
{
    public class DbEntityComplete
    {
        public List<Standard.Beneficiary> lsBeneficiary { get; set; }
    }

    public class DbEntityCompleteResult
    {
        public List<Responses.clsResult> lsBeneficiary { get; set; }
    }
}
