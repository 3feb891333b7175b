/*
 * Fills a SqlCommand's parameter collection with one value per column of a pay car benefit-in-kind
 * record, taking the record either from a typed DataSet row or from a list object. Both overloads
 * add the same parameter names, with the same SqlDbType, in the same order. Both add the @lngPK
 * key only when the operation is an update. The row overload swaps a null column for a per-type
 * default before reading it, while the object overload checks only its three string members for
 * null. Each call only appends parameters, so one call per command gives a single set of names,
 * and a second call on the same command adds the whole set again.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    /// <summary>
    /// Summary description for clsDALPayCarBenefitInKindParameter.
    /// </summary>
    internal class clsDALPayCarBenefitInKindParameter
    {
        #region Methodes...
        #region Public Methodes...
        /// <summary>
        /// set the parameters of the PayCarBenefitInKind table
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, Datasets.Standard.dstPayCarBenefitInKind.tblPayCarBenefitInKindRow vdrPayCarBenefitInKind, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Starts as true and is returned unchanged on success. Both catch blocks clear it but
            // rethrow at once, so a caller gets either true or an exception, never false.
            bool blnValue = true;
            try
            {
                // The key parameter is added only for an update. For any other enmSQLOperation
                // value the command gets no @lngPK, so its SQL must not refer to it. Example: an
                // insert call yields the 26 column parameters only, while an update call yields
                // @lngPK first and then the same 26.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrPayCarBenefitInKind.lngPKPayCarBenefitInKind;
                }
                // Each column is tested with IsNull before its typed property is read, so a DBNull
                // column is never read through the property. A null foreign key is sent as 0
                // rather than as a database null, so the receiving side sees 0 for a missing
                // employee.
                if (vdrPayCarBenefitInKind.IsNull("lngFKEmployee"))
                {
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vdrPayCarBenefitInKind.lngFKEmployee;
                }
                // A null string column is sent as an empty string. The NVarChar parameter is given
                // no size, so ADO.NET takes the length from the value assigned.
                if (vdrPayCarBenefitInKind.IsNull("strMakeAndModel"))
                {
                    rcmd.Parameters.Add("@strMakeAndModel", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strMakeAndModel", SqlDbType.NVarChar).Value = vdrPayCarBenefitInKind.strMakeAndModel;
                }
                if (vdrPayCarBenefitInKind.IsNull("strRegistrationNumber"))
                {
                    rcmd.Parameters.Add("@strRegistrationNumber", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRegistrationNumber", SqlDbType.NVarChar).Value = vdrPayCarBenefitInKind.strRegistrationNumber;
                }
                // A null date column is sent as clsDefaultColumnValues.dtm_DEFAULT_VALUE, the same
                // default used for every other date column below, rather than as a database null.
                if (vdrPayCarBenefitInKind.IsNull("dtmRegistrationDate"))
                {
                    rcmd.Parameters.Add("@dtmRegistrationDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmRegistrationDate", SqlDbType.DateTime).Value = vdrPayCarBenefitInKind.dtmRegistrationDate;
                }
                // Float parameters carry double values, and a null numeric column becomes 0d, so
                // the command carries no difference between a missing figure and a real zero.
                // Example: a row with DBNull in dblCO2Emissions and 120 in dblListPrice sends 0
                // and 120.
                if (vdrPayCarBenefitInKind.IsNull("dblCO2Emissions"))
                {
                    rcmd.Parameters.Add("@dblCO2Emissions", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblCO2Emissions", SqlDbType.Float).Value = vdrPayCarBenefitInKind.dblCO2Emissions;
                }
                // A null flag is sent as false on the Bit parameter, so a missing flag and a
                // cleared flag look the same to the command.
                if (vdrPayCarBenefitInKind.IsNull("blnNoApprovedCO2EmissionsFigure"))
                {
                    rcmd.Parameters.Add("@blnNoApprovedCO2EmissionsFigure", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnNoApprovedCO2EmissionsFigure", SqlDbType.Bit).Value = vdrPayCarBenefitInKind.blnNoApprovedCO2EmissionsFigure;
                }
                if (vdrPayCarBenefitInKind.IsNull("lngEngineSize"))
                {
                    rcmd.Parameters.Add("@lngEngineSize", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngEngineSize", SqlDbType.Int).Value = vdrPayCarBenefitInKind.lngEngineSize;
                }
                // Columns whose names carry enm are sent as plain Int values, passed through as
                // stored, with 0 when the column is null.
                if (vdrPayCarBenefitInKind.IsNull("lngenmFuelOrPowerType"))
                {
                    rcmd.Parameters.Add("@lngenmFuelOrPowerType", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmFuelOrPowerType", SqlDbType.Int).Value = vdrPayCarBenefitInKind.lngenmFuelOrPowerType;
                }
                // The two availability dates are handled on their own, so one can hold a real date
                // while the other falls back to the default date.
                if (vdrPayCarBenefitInKind.IsNull("dtmAvailableFrom"))
                {
                    rcmd.Parameters.Add("@dtmAvailableFrom", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmAvailableFrom", SqlDbType.DateTime).Value = vdrPayCarBenefitInKind.dtmAvailableFrom;
                }
                if (vdrPayCarBenefitInKind.IsNull("dtmAvailableTo"))
                {
                    rcmd.Parameters.Add("@dtmAvailableTo", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmAvailableTo", SqlDbType.DateTime).Value = vdrPayCarBenefitInKind.dtmAvailableTo;
                }
                // The four price and contribution amounts each follow the Float rule above: the
                // stored double, or 0d when null.
                if (vdrPayCarBenefitInKind.IsNull("dblListPrice"))
                {
                    rcmd.Parameters.Add("@dblListPrice", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblListPrice", SqlDbType.Float).Value = vdrPayCarBenefitInKind.dblListPrice;
                }
                if (vdrPayCarBenefitInKind.IsNull("dblAccessoriesPrice"))
                {
                    rcmd.Parameters.Add("@dblAccessoriesPrice", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblAccessoriesPrice", SqlDbType.Float).Value = vdrPayCarBenefitInKind.dblAccessoriesPrice;
                }
                if (vdrPayCarBenefitInKind.IsNull("dblCapitalContributions"))
                {
                    rcmd.Parameters.Add("@dblCapitalContributions", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblCapitalContributions", SqlDbType.Float).Value = vdrPayCarBenefitInKind.dblCapitalContributions;
                }
                if (vdrPayCarBenefitInKind.IsNull("dblAmountPaidForPrivateUse"))
                {
                    rcmd.Parameters.Add("@dblAmountPaidForPrivateUse", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblAmountPaidForPrivateUse", SqlDbType.Float).Value = vdrPayCarBenefitInKind.dblAmountPaidForPrivateUse;
                }
                // Free fuel status follows the Int rule above, and the two free fuel dates after
                // it follow the date rule.
                if (vdrPayCarBenefitInKind.IsNull("lngenmFreeFuelStatus"))
                {
                    rcmd.Parameters.Add("@lngenmFreeFuelStatus", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmFreeFuelStatus", SqlDbType.Int).Value = vdrPayCarBenefitInKind.lngenmFreeFuelStatus;
                }
                if (vdrPayCarBenefitInKind.IsNull("dtmDateFreeFuelProvided"))
                {
                    rcmd.Parameters.Add("@dtmDateFreeFuelProvided", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmDateFreeFuelProvided", SqlDbType.DateTime).Value = vdrPayCarBenefitInKind.dtmDateFreeFuelProvided;
                }
                if (vdrPayCarBenefitInKind.IsNull("dtmDateFreeFuelWithdrawn"))
                {
                    rcmd.Parameters.Add("@dtmDateFreeFuelWithdrawn", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmDateFreeFuelWithdrawn", SqlDbType.DateTime).Value = vdrPayCarBenefitInKind.dtmDateFreeFuelWithdrawn;
                }
                // The checksum is passed through as stored, and nothing here computes or verifies
                // it. A null checksum becomes an empty string.
                if (vdrPayCarBenefitInKind.IsNull("strCheckSum"))
                {
                    rcmd.Parameters.Add("@strCheckSum", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCheckSum", SqlDbType.NVarChar).Value = vdrPayCarBenefitInKind.strCheckSum;
                }
                // Created and modified times are taken from the row as they are, not set to the
                // current time here. Null ones fall back to the default date like the other dates.
                if (vdrPayCarBenefitInKind.IsNull("dtmCreated"))
                {
                    rcmd.Parameters.Add("@dtmCreated", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmCreated", SqlDbType.DateTime).Value = vdrPayCarBenefitInKind.dtmCreated;
                }
                if (vdrPayCarBenefitInKind.IsNull("dtmModified"))
                {
                    rcmd.Parameters.Add("@dtmModified", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmModified", SqlDbType.DateTime).Value = vdrPayCarBenefitInKind.dtmModified;
                }
                // Each cash equivalent amount and its BF counterpart go through the same 0d
                // default as the other amounts.
                if (vdrPayCarBenefitInKind.IsNull("dblCashEquivalent"))
                {
                    rcmd.Parameters.Add("@dblCashEquivalent", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblCashEquivalent", SqlDbType.Float).Value = vdrPayCarBenefitInKind.dblCashEquivalent;
                }
                if (vdrPayCarBenefitInKind.IsNull("dblBFCashEquivalent"))
                {
                    rcmd.Parameters.Add("@dblBFCashEquivalent", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblBFCashEquivalent", SqlDbType.Float).Value = vdrPayCarBenefitInKind.dblBFCashEquivalent;
                }
                // lngFKPay and, further down, lngFKEmployeeCarBenefitInKind follow the foreign-key
                // rule used for lngFKEmployee, so a null becomes 0.
                if (vdrPayCarBenefitInKind.IsNull("lngFKPay"))
                {
                    rcmd.Parameters.Add("@lngFKPay", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKPay", SqlDbType.Int).Value = vdrPayCarBenefitInKind.lngFKPay;
                }
                if (vdrPayCarBenefitInKind.IsNull("dblFuelCashEquivalent"))
                {
                    rcmd.Parameters.Add("@dblFuelCashEquivalent", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblFuelCashEquivalent", SqlDbType.Float).Value = vdrPayCarBenefitInKind.dblFuelCashEquivalent;
                }
                if (vdrPayCarBenefitInKind.IsNull("dblBFFuelCashEquivalent"))
                {
                    rcmd.Parameters.Add("@dblBFFuelCashEquivalent", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblBFFuelCashEquivalent", SqlDbType.Float).Value = vdrPayCarBenefitInKind.dblBFFuelCashEquivalent;
                }
                // Last parameter added. The list has 26 entries without the key, or 27 on an
                // update.
                if (vdrPayCarBenefitInKind.IsNull("lngFKEmployeeCarBenefitInKind"))
                {
                    rcmd.Parameters.Add("@lngFKEmployeeCarBenefitInKind", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKEmployeeCarBenefitInKind", SqlDbType.Int).Value = vdrPayCarBenefitInKind.lngFKEmployeeCarBenefitInKind;
                }
            }
            catch (SqlException ex)
            {
                // Parameters added before the failure stay on the command, since nothing removes
                // them. The flag is cleared and the exception is rethrown.
                blnValue = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnValue = false;
                throw ex;
            }
            // Reached only when every Add succeeded, so the result here is true.
            return blnValue;
        }

        /// <summary>
        /// set the parameters of the PayCarBenefitInKind table
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Lists.Table.PayCarBenefitInKind vobjPayCarBenefitInKind, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Same contract as the row overload: true on success, an exception otherwise.
            bool blnValue = true;
            try
            {
                // Same key rule as the row overload: @lngPK is added only on an update.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjPayCarBenefitInKind.lngPKPayCarBenefitInKind;
                }

                // Unlike the row overload, members other than the three strings are assigned with
                // no null test and no default substitution, so the value held by the object is
                // what the command sends.
                rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vobjPayCarBenefitInKind.lngFKEmployee;
                // A null string member becomes an empty string. Assigning a null reference to a
                // SqlParameter's Value would leave the parameter unsupplied when the command runs.
                if (vobjPayCarBenefitInKind.strMakeAndModel == null)
                {
                    rcmd.Parameters.Add("@strMakeAndModel", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strMakeAndModel", SqlDbType.NVarChar).Value = vobjPayCarBenefitInKind.strMakeAndModel;
                }
                if (vobjPayCarBenefitInKind.strRegistrationNumber == null)
                {
                    rcmd.Parameters.Add("@strRegistrationNumber", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRegistrationNumber", SqlDbType.NVarChar).Value = vobjPayCarBenefitInKind.strRegistrationNumber;
                }
                // Dates are sent as held by the object. Where the row overload sends
                // dtm_DEFAULT_VALUE for a missing date, this overload sends whatever the member
                // contains, so a caller that wants matching results must set that default on the
                // object itself.
                rcmd.Parameters.Add("@dtmRegistrationDate", SqlDbType.DateTime).Value = vobjPayCarBenefitInKind.dtmRegistrationDate;
                rcmd.Parameters.Add("@dblCO2Emissions", SqlDbType.Float).Value = vobjPayCarBenefitInKind.dblCO2Emissions;
                rcmd.Parameters.Add("@blnNoApprovedCO2EmissionsFigure", SqlDbType.Bit).Value = vobjPayCarBenefitInKind.blnNoApprovedCO2EmissionsFigure;
                rcmd.Parameters.Add("@lngEngineSize", SqlDbType.Int).Value = vobjPayCarBenefitInKind.lngEngineSize;
                rcmd.Parameters.Add("@lngenmFuelOrPowerType", SqlDbType.Int).Value = vobjPayCarBenefitInKind.lngenmFuelOrPowerType;
                // The availability and free fuel dates below follow the same rule: the object's
                // member value is passed straight through.
                rcmd.Parameters.Add("@dtmAvailableFrom", SqlDbType.DateTime).Value = vobjPayCarBenefitInKind.dtmAvailableFrom;
                rcmd.Parameters.Add("@dtmAvailableTo", SqlDbType.DateTime).Value = vobjPayCarBenefitInKind.dtmAvailableTo;
                rcmd.Parameters.Add("@dblListPrice", SqlDbType.Float).Value = vobjPayCarBenefitInKind.dblListPrice;
                rcmd.Parameters.Add("@dblAccessoriesPrice", SqlDbType.Float).Value = vobjPayCarBenefitInKind.dblAccessoriesPrice;
                rcmd.Parameters.Add("@dblCapitalContributions", SqlDbType.Float).Value = vobjPayCarBenefitInKind.dblCapitalContributions;
                rcmd.Parameters.Add("@dblAmountPaidForPrivateUse", SqlDbType.Float).Value = vobjPayCarBenefitInKind.dblAmountPaidForPrivateUse;
                rcmd.Parameters.Add("@lngenmFreeFuelStatus", SqlDbType.Int).Value = vobjPayCarBenefitInKind.lngenmFreeFuelStatus;
                rcmd.Parameters.Add("@dtmDateFreeFuelProvided", SqlDbType.DateTime).Value = vobjPayCarBenefitInKind.dtmDateFreeFuelProvided;
                rcmd.Parameters.Add("@dtmDateFreeFuelWithdrawn", SqlDbType.DateTime).Value = vobjPayCarBenefitInKind.dtmDateFreeFuelWithdrawn;
                // The checksum is the third and last string member given the empty-string default.
                if (vobjPayCarBenefitInKind.strCheckSum == null)
                {
                    rcmd.Parameters.Add("@strCheckSum", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCheckSum", SqlDbType.NVarChar).Value = vobjPayCarBenefitInKind.strCheckSum;
                }
                // The remaining members are copied in the same order and with the same SqlDbType
                // as in the row overload, ending with lngFKEmployeeCarBenefitInKind, for 26
                // parameters, or 27 on an update.
                rcmd.Parameters.Add("@dtmCreated", SqlDbType.DateTime).Value = vobjPayCarBenefitInKind.dtmCreated;
                rcmd.Parameters.Add("@dtmModified", SqlDbType.DateTime).Value = vobjPayCarBenefitInKind.dtmModified;
                rcmd.Parameters.Add("@dblCashEquivalent", SqlDbType.Float).Value = vobjPayCarBenefitInKind.dblCashEquivalent;
                rcmd.Parameters.Add("@dblBFCashEquivalent", SqlDbType.Float).Value = vobjPayCarBenefitInKind.dblBFCashEquivalent;
                rcmd.Parameters.Add("@lngFKPay", SqlDbType.Int).Value = vobjPayCarBenefitInKind.lngFKPay;
                rcmd.Parameters.Add("@dblFuelCashEquivalent", SqlDbType.Float).Value = vobjPayCarBenefitInKind.dblFuelCashEquivalent;
                rcmd.Parameters.Add("@dblBFFuelCashEquivalent", SqlDbType.Float).Value = vobjPayCarBenefitInKind.dblBFFuelCashEquivalent;
                // Last parameter added, so the two overloads leave the command with identical
                // names and types.
                rcmd.Parameters.Add("@lngFKEmployeeCarBenefitInKind", SqlDbType.Int).Value = vobjPayCarBenefitInKind.lngFKEmployeeCarBenefitInKind;
            }
            catch (SqlException ex)
            {
                // As in the row overload, parameters already added stay on the command, and the
                // exception is passed on after the flag is cleared.
                blnValue = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnValue = false;
                throw ex;
            }
            // Reached only when every Add succeeded, so the result here is true.
            return blnValue;
        }
        #endregion Public Methodes...
        #endregion Methodes...
    }
}
