/*
 * Holds one beneficiary type as four settable values with no logic of its own; the constructor
 * gives each a known start so a fresh instance can be read before anything is assigned.
 */
using System;

namespace IXVENOR.Lists.Table
{
    public class BeneficiaryType
    {
        private Int32 _lngPKBeneficiaryType;
        private String _strBeneficiaryType;
        private Boolean _blnPensionSync;
        private Int32 _lngFKBeneficiaryTypePreviousYear;

        public Int32 lngPKBeneficiaryType { get => _lngPKBeneficiaryType; set => _lngPKBeneficiaryType = value; }
        public String strBeneficiaryType { get => _strBeneficiaryType; set => _strBeneficiaryType = value; }
        public Boolean blnPensionSync { get => _blnPensionSync; set => _blnPensionSync = value; }
        public Int32 lngFKBeneficiaryTypePreviousYear { get => _lngFKBeneficiaryTypePreviousYear; set => _lngFKBeneficiaryTypePreviousYear = value; }

        public BeneficiaryType()
        {
            lngPKBeneficiaryType = 0;
            // Starting with an empty string rather than null lets callers read or compare
            // strBeneficiaryType on a fresh instance without a null check.
            strBeneficiaryType = "";
            blnPensionSync = false;
            lngFKBeneficiaryTypePreviousYear = 0;
        }
    }
}
