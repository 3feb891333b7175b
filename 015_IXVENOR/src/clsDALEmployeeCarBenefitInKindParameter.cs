/*
 * Fills a SqlCommand's parameter collection from one employee car benefit-in-kind record, so the
 * caller can then run the command against SQL Server. Two overloads do the work: one reads a typed
 * dataset row, the other a plain list object. Both add the same named parameters in the same
 * order, and both add @lngPK first only when the operation is Update. The row overload swaps every
 * null column for a fixed default: zero, false, an empty string or the shared default date. The
 * object overload does that only for its three string fields. The command is passed by ref and
 * changed in place; nothing else is kept between calls.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    /// <summary>
    /// Holds no fields, so each call depends only on the command, record and operation passed to
    /// it, and both overloads can be used on the same instance in any order.
    /// </summary>
    class clsDALEmployeeCarBenefitInKindParameter
    {
        public bool SetParameter(ref SqlCommand rcmd, Datasets.Standard.dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindRow vdrEmployeeCarBenefitInKind, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Starts as true and is only set to false on the way to a rethrow, so a normal return
            // always gives true.
            bool blnSucceeded = true;

            try
            {
                //You have to specify the primary key for the update
                if(venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // For any operation value other than Update, no key parameter is added, so the
                    // command's parameter list is one entry shorter than for an update.
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrEmployeeCarBenefitInKind.lngPKEmployeeCarBenefitInKind;
                }

                // A missing employee link is sent as 0, not as a null, so the column always
                // receives an integer from this path.
                if (vdrEmployeeCarBenefitInKind.IsNull("lngFKEmployee"))
                {
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vdrEmployeeCarBenefitInKind.lngFKEmployee;
                }

                // The column name given to IsNull must match the dataset column exactly; an
                // unknown name makes the row lookup throw, and the catch below passes that
                // exception on.
                if (vdrEmployeeCarBenefitInKind.IsNull("strMakeAndModel"))
                {
                    //2009.07.20 - was NULL rather than an empty string 
                    rcmd.Parameters.Add("@strMakeAndModel", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    // Sent with SqlDbType.NVarChar and no explicit size, so the parameter length
                    // follows the string value assigned.
                    rcmd.Parameters.Add("@strMakeAndModel", SqlDbType.NVarChar).Value = vdrEmployeeCarBenefitInKind.strMakeAndModel;
                }

                if(vdrEmployeeCarBenefitInKind.IsNull("strRegistrationNumber"))
                {
                    //2009.07.20 - was NULL rather than an empty string 
                    rcmd.Parameters.Add("@strRegistrationNumber", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRegistrationNumber", SqlDbType.NVarChar).Value = vdrEmployeeCarBenefitInKind.strRegistrationNumber;
                }

                if (vdrEmployeeCarBenefitInKind.IsNull("dtmRegistrationDate"))
                {
                    // Every one of the seven date columns in this overload falls back to the same
                    // clsDefaultColumnValues.dtm_DEFAULT_VALUE when null, so one constant stands
                    // for an unset date across all of them.
                    rcmd.Parameters.Add("@dtmRegistrationDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmRegistrationDate", SqlDbType.DateTime).Value = vdrEmployeeCarBenefitInKind.dtmRegistrationDate;
                }

                if(vdrEmployeeCarBenefitInKind.IsNull("dblCO2Emissions"))
                {
                    // The literal 0d keeps the value a double, which lines up with
                    // SqlDbType.Float, as the non-null branch does for the typed double property.
                    rcmd.Parameters.Add("@dblCO2Emissions", SqlDbType.Float).Value  = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblCO2Emissions", SqlDbType.Float).Value  = vdrEmployeeCarBenefitInKind.dblCO2Emissions;
                }

                // Null bit flags are sent as false, so this parameter is always either true or
                // false and never null.
                if(vdrEmployeeCarBenefitInKind.IsNull("blnNoApprovedCO2EmissionsFigure"))
                {
                    rcmd.Parameters.Add("@blnNoApprovedCO2EmissionsFigure", SqlDbType.Bit).Value  = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnNoApprovedCO2EmissionsFigure", SqlDbType.Bit).Value  = vdrEmployeeCarBenefitInKind.blnNoApprovedCO2EmissionsFigure;
                }

                if(vdrEmployeeCarBenefitInKind.IsNull("lngEngineSize"))
                {
                    // Null integer measures default to 0, the same value used for a missing
                    // foreign key above.
                    rcmd.Parameters.Add("@lngEngineSize", SqlDbType.Int).Value  = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngEngineSize", SqlDbType.Int).Value  = vdrEmployeeCarBenefitInKind.lngEngineSize;
                }

                if(vdrEmployeeCarBenefitInKind.IsNull("lngenmFuelOrPowerType"))
                {
                    // Enum-coded integer columns default to 0 when null, so a stored 0 may mean
                    // either "not set" or whatever the enum assigns to 0.
                    rcmd.Parameters.Add("@lngenmFuelOrPowerType", SqlDbType.Int).Value  = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmFuelOrPowerType", SqlDbType.Int).Value  = vdrEmployeeCarBenefitInKind.lngenmFuelOrPowerType;
                }

                if (vdrEmployeeCarBenefitInKind.IsNull("dtmAvailableFrom"))
                {
                    // The availability window's start and end each fall back to the default date
                    // on their own, so a row with only one of them set sends one real date and one
                    // default.
                    rcmd.Parameters.Add("@dtmAvailableFrom", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmAvailableFrom", SqlDbType.DateTime).Value = vdrEmployeeCarBenefitInKind.dtmAvailableFrom;
                }

                if (vdrEmployeeCarBenefitInKind.IsNull("dtmAvailableTo"))
                {
                    rcmd.Parameters.Add("@dtmAvailableTo", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmAvailableTo", SqlDbType.DateTime).Value = vdrEmployeeCarBenefitInKind.dtmAvailableTo;
                }

                if(vdrEmployeeCarBenefitInKind.IsNull("dblListPrice"))
                {
                    // All money-like double columns (list price, accessories, capital
                    // contributions, private-use payment, both cash equivalents) share the 0d
                    // fallback.
                    rcmd.Parameters.Add("@dblListPrice", SqlDbType.Float).Value  = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblListPrice", SqlDbType.Float).Value  = vdrEmployeeCarBenefitInKind.dblListPrice;
                }

                if(vdrEmployeeCarBenefitInKind.IsNull("dblAccessoriesPrice"))
                {
                    rcmd.Parameters.Add("@dblAccessoriesPrice", SqlDbType.Float).Value  = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblAccessoriesPrice", SqlDbType.Float).Value  = vdrEmployeeCarBenefitInKind.dblAccessoriesPrice;
                }

                if(vdrEmployeeCarBenefitInKind.IsNull("dblCapitalContributions"))
                {
                    rcmd.Parameters.Add("@dblCapitalContributions", SqlDbType.Float).Value  = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblCapitalContributions", SqlDbType.Float).Value  = vdrEmployeeCarBenefitInKind.dblCapitalContributions;
                }

                if(vdrEmployeeCarBenefitInKind.IsNull("dblAmountPaidForPrivateUse"))
                {
                    rcmd.Parameters.Add("@dblAmountPaidForPrivateUse", SqlDbType.Float).Value  = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblAmountPaidForPrivateUse", SqlDbType.Float).Value  = vdrEmployeeCarBenefitInKind.dblAmountPaidForPrivateUse;
                }

                if(vdrEmployeeCarBenefitInKind.IsNull("lngenmFreeFuelStatus"))
                {
                    // The free-fuel status code follows the same 0 fallback as the fuel or power
                    // type code.
                    rcmd.Parameters.Add("@lngenmFreeFuelStatus", SqlDbType.Int).Value  = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmFreeFuelStatus", SqlDbType.Int).Value  = vdrEmployeeCarBenefitInKind.lngenmFreeFuelStatus;
                }

                if (vdrEmployeeCarBenefitInKind.IsNull("dtmDateFreeFuelProvided"))
                {
                    // The dates free fuel was provided and withdrawn default to the shared date
                    // constant independently, as with the availability window.
                    rcmd.Parameters.Add("@dtmDateFreeFuelProvided", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmDateFreeFuelProvided", SqlDbType.DateTime).Value = vdrEmployeeCarBenefitInKind.dtmDateFreeFuelProvided;
                }

                if (vdrEmployeeCarBenefitInKind.IsNull("dtmDateFreeFuelWithdrawn"))
                {
                    rcmd.Parameters.Add("@dtmDateFreeFuelWithdrawn", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmDateFreeFuelWithdrawn", SqlDbType.DateTime).Value = vdrEmployeeCarBenefitInKind.dtmDateFreeFuelWithdrawn;
                }

                // A null checksum is sent as an empty string, like the other two string columns in
                // this overload.
                if (vdrEmployeeCarBenefitInKind.IsNull("strCheckSum"))
                {
                    //2009.07.20 - was NULL rather than an empty string 
                    rcmd.Parameters.Add("@strCheckSum", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCheckSum", SqlDbType.NVarChar).Value = vdrEmployeeCarBenefitInKind.strCheckSum;
                }

                if(vdrEmployeeCarBenefitInKind.IsNull("dtmCreated"))
                {
                    // Created and modified dates are taken from the row or defaulted. This method
                    // does not stamp the current time, so any timestamping must happen before it
                    // is called.
                    rcmd.Parameters.Add("@dtmCreated", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmCreated", SqlDbType.DateTime).Value = vdrEmployeeCarBenefitInKind.dtmCreated;
                }
                            
                if(vdrEmployeeCarBenefitInKind.IsNull("dtmModified"))
                {
                    rcmd.Parameters.Add("@dtmModified", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmModified", SqlDbType.DateTime).Value = vdrEmployeeCarBenefitInKind.dtmModified;
                }

                if(vdrEmployeeCarBenefitInKind.IsNull("dblCashEquivalentOfCar"))
                {
                    // The cash equivalents are passed through as stored in the row; nothing here
                    // computes them from price, emissions or contributions.
                    rcmd.Parameters.Add("@dblCashEquivalentOfCar", SqlDbType.Float).Value  = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblCashEquivalentOfCar", SqlDbType.Float).Value  = vdrEmployeeCarBenefitInKind.dblCashEquivalentOfCar;
                }

                if(vdrEmployeeCarBenefitInKind.IsNull("dblCashEquivalentOfFuel"))
                {
                    rcmd.Parameters.Add("@dblCashEquivalentOfFuel", SqlDbType.Float).Value  = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblCashEquivalentOfFuel", SqlDbType.Float).Value  = vdrEmployeeCarBenefitInKind.dblCashEquivalentOfFuel;
                }

                if(vdrEmployeeCarBenefitInKind.IsNull("blnFreeFuelReinstated"))
                {
                    // Reinstated-free-fuel and RTI-updated flags use the same false fallback as
                    // the emissions flag.
                    rcmd.Parameters.Add("@blnFreeFuelReinstated", SqlDbType.Bit).Value  = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnFreeFuelReinstated", SqlDbType.Bit).Value  = vdrEmployeeCarBenefitInKind.blnFreeFuelReinstated;
                }

                if(vdrEmployeeCarBenefitInKind.IsNull("blnRTIFieldsUpdated"))
                {
                    rcmd.Parameters.Add("@blnRTIFieldsUpdated", SqlDbType.Bit).Value  = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnRTIFieldsUpdated", SqlDbType.Bit).Value  = vdrEmployeeCarBenefitInKind.blnRTIFieldsUpdated;
                }

                if(vdrEmployeeCarBenefitInKind.IsNull("lngFKEmployeeCarBenefitInKindPreviousYear"))
                {
                    // A null previous-year link is sent as 0, matching the treatment of
                    // lngFKEmployee.
                    rcmd.Parameters.Add("@lngFKEmployeeCarBenefitInKindPreviousYear", SqlDbType.Int).Value  = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKEmployeeCarBenefitInKindPreviousYear", SqlDbType.Int).Value  = vdrEmployeeCarBenefitInKind.lngFKEmployeeCarBenefitInKindPreviousYear;
                }
            }
            catch (SqlException err)
            {
                // The exception is rethrown after the flag is cleared, so callers learn of failure
                // only through the exception and never through a false return.
                blnSucceeded = false;
                throw err;
            }
            catch (Exception err)
            {
                blnSucceeded = false;
                throw err;
            }
            
            // Reached only when every parameter was added without an exception, so the value here
            // is true.
            return blnSucceeded;
        }

        /// <summary>
        /// Fills the same parameters in the same order as the row overload, but from a plain
        /// object. Only the three string fields are checked for null and replaced with an empty
        /// string. Every other field is assigned as it stands, with no default substitution, so
        /// whatever the object holds goes straight to the command.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Lists.Table.EmployeeCarBenefitInKind vobjEmployeeCarBenefitInKind, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnSucceeded = true;

            try
            {
                //You have to specify the primary key for the update
                if(venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // As in the row overload, the key is added only for Update, and the same
                    // parameter name is used, so one update statement can serve either overload.
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjEmployeeCarBenefitInKind.lngPKEmployeeCarBenefitInKind;
                }

                // Taken directly from the object with no null or zero check, unlike the row
                // overload, which maps a null to 0.
                rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vobjEmployeeCarBenefitInKind.lngFKEmployee;
                
                if (vobjEmployeeCarBenefitInKind.strMakeAndModel == null)
                {
                    // A null string becomes an empty string, so both overloads send the same value
                    // for a missing make and model.
                    rcmd.Parameters.Add("@strMakeAndModel", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strMakeAndModel", SqlDbType.NVarChar).Value = vobjEmployeeCarBenefitInKind.strMakeAndModel;
                }

                if (vobjEmployeeCarBenefitInKind.strRegistrationNumber == null)
                {
                    rcmd.Parameters.Add("@strRegistrationNumber", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRegistrationNumber", SqlDbType.NVarChar).Value = vobjEmployeeCarBenefitInKind.strRegistrationNumber;
                }

                // Dates are passed without comparing them to
                // clsDefaultColumnValues.dtm_DEFAULT_VALUE or replacing them. The object must
                // already carry whatever value the caller wants stored for an unset date.
                rcmd.Parameters.Add("@dtmRegistrationDate", SqlDbType.DateTime).Value = vobjEmployeeCarBenefitInKind.dtmRegistrationDate;

                // Numeric and flag fields from here down are copied one-to-one into parameters
                // whose SqlDbType matches the row overload: Float for doubles, Int for integers
                // and Bit for booleans.
                rcmd.Parameters.Add("@dblCO2Emissions", SqlDbType.Float).Value = vobjEmployeeCarBenefitInKind.dblCO2Emissions;

                rcmd.Parameters.Add("@blnNoApprovedCO2EmissionsFigure", SqlDbType.Bit).Value = vobjEmployeeCarBenefitInKind.blnNoApprovedCO2EmissionsFigure;

                rcmd.Parameters.Add("@lngEngineSize", SqlDbType.Int).Value = vobjEmployeeCarBenefitInKind.lngEngineSize;

                // The enum-coded field is sent as its integer value under the same Int type as in
                // the row overload.
                rcmd.Parameters.Add("@lngenmFuelOrPowerType", SqlDbType.Int).Value = vobjEmployeeCarBenefitInKind.lngenmFuelOrPowerType;

                rcmd.Parameters.Add("@dtmAvailableFrom", SqlDbType.DateTime).Value = vobjEmployeeCarBenefitInKind.dtmAvailableFrom;

                rcmd.Parameters.Add("@dtmAvailableTo", SqlDbType.DateTime).Value = vobjEmployeeCarBenefitInKind.dtmAvailableTo;

                rcmd.Parameters.Add("@dblListPrice", SqlDbType.Float).Value = vobjEmployeeCarBenefitInKind.dblListPrice;

                rcmd.Parameters.Add("@dblAccessoriesPrice", SqlDbType.Float).Value = vobjEmployeeCarBenefitInKind.dblAccessoriesPrice;

                rcmd.Parameters.Add("@dblCapitalContributions", SqlDbType.Float).Value = vobjEmployeeCarBenefitInKind.dblCapitalContributions;

                rcmd.Parameters.Add("@dblAmountPaidForPrivateUse", SqlDbType.Float).Value = vobjEmployeeCarBenefitInKind.dblAmountPaidForPrivateUse;

                rcmd.Parameters.Add("@lngenmFreeFuelStatus", SqlDbType.Int).Value = vobjEmployeeCarBenefitInKind.lngenmFreeFuelStatus;

                rcmd.Parameters.Add("@dtmDateFreeFuelProvided", SqlDbType.DateTime).Value = vobjEmployeeCarBenefitInKind.dtmDateFreeFuelProvided;

                rcmd.Parameters.Add("@dtmDateFreeFuelWithdrawn", SqlDbType.DateTime).Value = vobjEmployeeCarBenefitInKind.dtmDateFreeFuelWithdrawn;

                // The checksum is the last string field and gets the same empty-string
                // substitution as the other two strings.
                if (vobjEmployeeCarBenefitInKind.strCheckSum == null)
                {
                    rcmd.Parameters.Add("@strCheckSum", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCheckSum", SqlDbType.NVarChar).Value = vobjEmployeeCarBenefitInKind.strCheckSum;
                }

                // Created and modified dates are not set here, as in the row overload; they come
                // from the object unchanged.
                rcmd.Parameters.Add("@dtmCreated", SqlDbType.DateTime).Value = vobjEmployeeCarBenefitInKind.dtmCreated;

                rcmd.Parameters.Add("@dtmModified", SqlDbType.DateTime).Value = vobjEmployeeCarBenefitInKind.dtmModified;

                rcmd.Parameters.Add("@dblCashEquivalentOfCar", SqlDbType.Float).Value = vobjEmployeeCarBenefitInKind.dblCashEquivalentOfCar;

                rcmd.Parameters.Add("@dblCashEquivalentOfFuel", SqlDbType.Float).Value = vobjEmployeeCarBenefitInKind.dblCashEquivalentOfFuel;

                rcmd.Parameters.Add("@blnFreeFuelReinstated", SqlDbType.Bit).Value = vobjEmployeeCarBenefitInKind.blnFreeFuelReinstated;

                rcmd.Parameters.Add("@blnRTIFieldsUpdated", SqlDbType.Bit).Value = vobjEmployeeCarBenefitInKind.blnRTIFieldsUpdated;

                // Ends on the same parameter name as the row overload, so both overloads leave the
                // command with an identical set of names.
                rcmd.Parameters.Add("@lngFKEmployeeCarBenefitInKindPreviousYear", SqlDbType.Int).Value = vobjEmployeeCarBenefitInKind.lngFKEmployeeCarBenefitInKindPreviousYear;
            }
            catch (SqlException err)
            {
                blnSucceeded = false;
                // Rethrows after clearing the flag, as in the row overload, so a failure reaches
                // the caller only as an exception.
                throw err;
            }
            catch (Exception err)
            {
                blnSucceeded = false;
                throw err;
            }

            // As in the row overload, a normal return always gives true.
            return blnSucceeded;
        }
    }
}
