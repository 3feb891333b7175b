/*
 * Copies every pension fund column into a SqlCommand as named, typed parameters, taking the values
 * either from a typed dataset row or from a list business object. Both overloads add the same
 * parameter names in the same order, and add @lngPK first only when the operation is Update, so
 * the statement the caller runs must use those names. The row overload swaps each DB-null column
 * for a fixed default. The object overload swaps only null strings for empty ones and passes every
 * other value through. Either overload returns true once all parameters are added, and rethrows
 * any exception raised on the way.
 */
using System;
using System.Data.SqlClient;

using IXVENOR.Datasets.Standard;

namespace IXVENOR
{
	/// <summary>
	/// The parameter setting class for the pension fund table.
	/// </summary>
	internal class clsDALPensionFundParameter
	{
		/// <summary>
		/// Set's all the pension fund parameter's from  the given dataRow.
		/// </summary>
		/// <param name="vdrPensionFund">The dataRow that contain's the detail's.</param>
		/// <param name="venmSQLOperation">The current SQL operation being performed.</param>
		/// <param name="rcmd">The command that needs the SQL parameter's supplying to it.</param>
		/// <returns>True or false indicating whether the setting of the parameters was successful.</returns>
		public bool SetParameter( ref SqlCommand rcmd, dstPensionFund.tblPensionFundRow vdrPensionFund
			, clsEnum.enmSQLOperation venmSQLOperation
		)
		{
			// The result starts true and is set false only inside the catch blocks, which rethrow
			// straight away. So whenever control reaches the return at the end, the value handed
			// back is true, and a failure reaches the caller as an exception instead.
			bool blnReturn = true;

			// Parameters are added one at a time to the caller's command, with nothing undone on
			// failure. If a lookup or Add throws part-way, the parameters already added stay
			// attached to rcmd when the exception leaves this method, and a caller that reuses
			// that command afterwards finds them still there.
			try
			{
				// Only an Update supplies the key, and it goes in ahead of every other parameter.
				// For any other operation the collection starts at @lngFKCompany, so statement
				// text run for those operations has no @lngPK value to refer to.
				if(venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					// The key is read through the typed row property with no IsNull check, unlike
					// every column below. A typed dataset property throws when its column holds
					// DBNull, so an Update row must already carry its key. Example: a row with key
					// 42 yields @lngPK = 42 as an Int parameter.
					rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrPensionFund.lngPKPensionFund;
				}

				// Each column is tested by name with IsNull before its typed property is touched,
				// because the generated property throws instead of returning a value when the
				// column is DBNull. The name string must match a column of the table exactly; an
				// unknown name makes IsNull throw an ArgumentException, which the catch below
				// rethrows. Example: lngFKCompany as DBNull sends 0, while 17 sends 17.
				if(vdrPensionFund.IsNull("lngFKCompany"))
				{
					rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					// This branch runs only once the column is known to hold a value, so reading
					// the typed property here cannot hit the DBNull exception.
					rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vdrPensionFund.lngFKCompany;
				}

				// Integer foreign keys fall back to 0 when null, so the database receives 0 and
				// never NULL for them. After a save, a key that was null on the row and one that
				// was set to 0 both appear as 0.
				if(vdrPensionFund.IsNull("lngFKGeneralLedger"))
				{
					rcmd.Parameters.Add("@lngFKGeneralLedger", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKGeneralLedger", System.Data.SqlDbType.Int).Value = vdrPensionFund.lngFKGeneralLedger;
				}

				// Text columns fall back to an empty string when null, so a text parameter never
				// carries NULL. The NVarChar parameter is added without a size, so ADO.NET takes
				// its length from each assigned string.
				if(vdrPensionFund.IsNull("strPensionFundName"))
				{
					rcmd.Parameters.Add("@strPensionFundName", System.Data.SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strPensionFundName", System.Data.SqlDbType.NVarChar).Value = vdrPensionFund.strPensionFundName;
				}

				// strSchemeRef follows the same null-to-empty rule, so a row holding an empty
				// string and a row holding DBNull produce identical parameters.
				if(vdrPensionFund.IsNull("strSchemeRef"))
				{
					rcmd.Parameters.Add("@strSchemeRef", System.Data.SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strSchemeRef", System.Data.SqlDbType.NVarChar).Value = vdrPensionFund.strSchemeRef;
				}

				// The SCONCOMP group (number, suffix, scheme type) and the SCONCOSR group below
				// are set column by column, so each part defaults on its own. For example, a
				// number of "X" with a DBNull suffix gives @strSCONCOMP = "X" alongside
				// @strSCONCOMPSuffix = "".
				if(vdrPensionFund.IsNull("strSCONCOMP"))
				{
					rcmd.Parameters.Add("@strSCONCOMP", System.Data.SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strSCONCOMP", System.Data.SqlDbType.NVarChar).Value = vdrPensionFund.strSCONCOMP;
				}

				if(vdrPensionFund.IsNull("strSCONCOMPSuffix"))
				{
					rcmd.Parameters.Add("@strSCONCOMPSuffix", System.Data.SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strSCONCOMPSuffix", System.Data.SqlDbType.NVarChar).Value = vdrPensionFund.strSCONCOMPSuffix;
				}

				// Integer type and selection columns default to 0 on null, the same as the foreign
				// keys, so 0 is what the database sees for an unset choice.
				if(vdrPensionFund.IsNull("lngSCONCOMPSchemeType"))
				{
					rcmd.Parameters.Add("@lngSCONCOMPSchemeType", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngSCONCOMPSchemeType", System.Data.SqlDbType.Int).Value = vdrPensionFund.lngSCONCOMPSchemeType;
				}

				// The SCONCOSR group repeats the SCONCOMP handling, with independent defaults for
				// its number, suffix and scheme type.
				if(vdrPensionFund.IsNull("strSCONCOSR"))
				{
					rcmd.Parameters.Add("@strSCONCOSR", System.Data.SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strSCONCOSR", System.Data.SqlDbType.NVarChar).Value = vdrPensionFund.strSCONCOSR;
				}

				if(vdrPensionFund.IsNull("strSCONCOSRSuffix"))
				{
					rcmd.Parameters.Add("@strSCONCOSRSuffix", System.Data.SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strSCONCOSRSuffix", System.Data.SqlDbType.NVarChar).Value = vdrPensionFund.strSCONCOSRSuffix;
				}

				if(vdrPensionFund.IsNull("lngSCONCOSRSchemeType"))
				{
					rcmd.Parameters.Add("@lngSCONCOSRSchemeType", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngSCONCOSRSchemeType", System.Data.SqlDbType.Int).Value = vdrPensionFund.lngSCONCOSRSchemeType;
				}

				// Flag columns map to Bit parameters and default to false when null, so a DBNull
				// flag and an explicit false are sent identically.
				if(vdrPensionFund.IsNull("blnIRAPP"))
				{
					rcmd.Parameters.Add("@blnIRAPP", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnIRAPP", System.Data.SqlDbType.Bit).Value = vdrPensionFund.blnIRAPP;
				}

				if(vdrPensionFund.IsNull("lngECONSCONSelection"))
				{
					rcmd.Parameters.Add("@lngECONSCONSelection", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngECONSCONSelection", System.Data.SqlDbType.Int).Value = vdrPensionFund.lngECONSCONSelection;
				}

				if(vdrPensionFund.IsNull("blnGrossLessBasicRateTax"))
				{
					rcmd.Parameters.Add("@blnGrossLessBasicRateTax", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnGrossLessBasicRateTax", System.Data.SqlDbType.Bit).Value = vdrPensionFund.blnGrossLessBasicRateTax;
				}

				if(vdrPensionFund.IsNull("blnHoliday"))
				{
					rcmd.Parameters.Add("@blnHoliday", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnHoliday", System.Data.SqlDbType.Bit).Value = vdrPensionFund.blnHoliday;
				}

				// Date columns default to clsDefaultColumnValues.dtm_DEFAULT_VALUE rather than to
				// NULL, which keeps the DateTime parameter non-null. The same constant is used for
				// the creation, modification and scheme setup submission dates below, so an unset
				// date can be recognised only by equality with that constant.
				if(vdrPensionFund.IsNull("dtmLockedDate"))
				{
					rcmd.Parameters.Add("@dtmLockedDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmLockedDate", System.Data.SqlDbType.DateTime).Value = vdrPensionFund.dtmLockedDate;
				}

				// strLockedBy defaults to an empty string independently of dtmLockedDate, so a row
				// can send a real lock date with a blank locker, or the reverse. Nothing here
				// checks that the two agree.
				if(vdrPensionFund.IsNull("strLockedBy"))
				{
					rcmd.Parameters.Add("@strLockedBy", System.Data.SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strLockedBy", System.Data.SqlDbType.NVarChar).Value = vdrPensionFund.strLockedBy;
				}

				// Creation and modification dates are copied from the row as they stand. Nothing
				// here stamps the current time, so the caller sets them on the row before this
				// call if they should change.
				if(vdrPensionFund.IsNull("dtmCreationDate"))
				{
					rcmd.Parameters.Add("@dtmCreationDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmCreationDate", System.Data.SqlDbType.DateTime).Value = vdrPensionFund.dtmCreationDate;
				}

				if(vdrPensionFund.IsNull("dtmModificationDate"))
				{
					rcmd.Parameters.Add("@dtmModificationDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmModificationDate", System.Data.SqlDbType.DateTime).Value = vdrPensionFund.dtmModificationDate;
				}

				// The Ee and Er flags come in pairs with identical handling. Each member is looked
				// up separately, so a DBNull in one member defaults only that member to false.
				if(vdrPensionFund.IsNull("blnEeGrossLessBasicRateTax"))
				{
					rcmd.Parameters.Add("@blnEeGrossLessBasicRateTax", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnEeGrossLessBasicRateTax", System.Data.SqlDbType.Bit).Value = vdrPensionFund.blnEeGrossLessBasicRateTax;
				}

				if(vdrPensionFund.IsNull("blnErGrossLessBasicRateTax"))
				{
					rcmd.Parameters.Add("@blnErGrossLessBasicRateTax", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnErGrossLessBasicRateTax", System.Data.SqlDbType.Bit).Value = vdrPensionFund.blnErGrossLessBasicRateTax;
				}

				if(vdrPensionFund.IsNull("blnEeCalcBetweenLELandUAP"))
				{
					rcmd.Parameters.Add("@blnEeCalcBetweenLELandUAP", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnEeCalcBetweenLELandUAP", System.Data.SqlDbType.Bit).Value = vdrPensionFund.blnEeCalcBetweenLELandUAP;
				}

				if(vdrPensionFund.IsNull("blnErCalcBetweenLELandUAP"))
				{
					rcmd.Parameters.Add("@blnErCalcBetweenLELandUAP", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnErCalcBetweenLELandUAP", System.Data.SqlDbType.Bit).Value = vdrPensionFund.blnErCalcBetweenLELandUAP;
				}

				if(vdrPensionFund.IsNull("blnEeCalcBetweenLELandUEL"))
				{
					rcmd.Parameters.Add("@blnEeCalcBetweenLELandUEL", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnEeCalcBetweenLELandUEL", System.Data.SqlDbType.Bit).Value = vdrPensionFund.blnEeCalcBetweenLELandUEL;
				}

				if(vdrPensionFund.IsNull("blnErCalcBetweenLELandUEL"))
				{
					rcmd.Parameters.Add("@blnErCalcBetweenLELandUEL", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnErCalcBetweenLELandUEL", System.Data.SqlDbType.Bit).Value = vdrPensionFund.blnErCalcBetweenLELandUEL;
				}

				// blnErPaysEeNIRebate is a single flag, not a pair, and follows the same
				// false-on-null rule.
				if(vdrPensionFund.IsNull("blnErPaysEeNIRebate"))
				{
					rcmd.Parameters.Add("@blnErPaysEeNIRebate", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnErPaysEeNIRebate", System.Data.SqlDbType.Bit).Value = vdrPensionFund.blnErPaysEeNIRebate;
				}

				// Percentage and amount columns use Float parameters and default to 0.0 on null.
				// The double is passed unscaled: a dblEePercentage of 5.5 is sent as 5.5, not
				// 0.055.
				if(vdrPensionFund.IsNull("dblEePercentage"))
				{
					rcmd.Parameters.Add("@dblEePercentage", System.Data.SqlDbType.Float).Value = 0.0;
				}
				else
				{
					rcmd.Parameters.Add("@dblEePercentage", System.Data.SqlDbType.Float).Value = vdrPensionFund.dblEePercentage;
				}

				if(vdrPensionFund.IsNull("dblErPercentage"))
				{
					rcmd.Parameters.Add("@dblErPercentage", System.Data.SqlDbType.Float).Value = 0.0;
				}
				else
				{
					rcmd.Parameters.Add("@dblErPercentage", System.Data.SqlDbType.Float).Value = vdrPensionFund.dblErPercentage;
				}

				if(vdrPensionFund.IsNull("blnEeAboveUEL"))
				{
					rcmd.Parameters.Add("@blnEeAboveUEL", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnEeAboveUEL", System.Data.SqlDbType.Bit).Value = vdrPensionFund.blnEeAboveUEL;
				}

				if(vdrPensionFund.IsNull("blnErAboveUEL"))
				{
					rcmd.Parameters.Add("@blnErAboveUEL", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnErAboveUEL", System.Data.SqlDbType.Bit).Value = vdrPensionFund.blnErAboveUEL;
				}

				if(vdrPensionFund.IsNull("blnQualifyingScheme"))
				{
					rcmd.Parameters.Add("@blnQualifyingScheme", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnQualifyingScheme", System.Data.SqlDbType.Bit).Value = vdrPensionFund.blnQualifyingScheme;
				}

				// dblMaximumContribution and the blnMaxContribution flag further down are read
				// independently. A limit of 0.0 with the flag set, or a limit with the flag clear,
				// reaches the database exactly as the row holds it.
				if(vdrPensionFund.IsNull("dblMaximumContribution"))
				{
					rcmd.Parameters.Add("@dblMaximumContribution", System.Data.SqlDbType.Float).Value = 0.0;
				}
				else
				{
					rcmd.Parameters.Add("@dblMaximumContribution", System.Data.SqlDbType.Float).Value = vdrPensionFund.dblMaximumContribution;
				}

				if(vdrPensionFund.IsNull("blnNetPayArrangement"))
				{
					rcmd.Parameters.Add("@blnNetPayArrangement", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnNetPayArrangement", System.Data.SqlDbType.Bit).Value = vdrPensionFund.blnNetPayArrangement;
				}

				if(vdrPensionFund.IsNull("blnMaxContribution"))
				{
					rcmd.Parameters.Add("@blnMaxContribution", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnMaxContribution", System.Data.SqlDbType.Bit).Value = vdrPensionFund.blnMaxContribution;
				}

				if(vdrPensionFund.IsNull("blnEmployeeCalcBetweenAELowerAndUpper"))
				{
					rcmd.Parameters.Add("@blnEmployeeCalcBetweenAELowerAndUpper", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnEmployeeCalcBetweenAELowerAndUpper", System.Data.SqlDbType.Bit).Value = vdrPensionFund.blnEmployeeCalcBetweenAELowerAndUpper;
				}

				if(vdrPensionFund.IsNull("blnErCalcBetweenAELowerAndUpper"))
				{
					rcmd.Parameters.Add("@blnErCalcBetweenAELowerAndUpper", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnErCalcBetweenAELowerAndUpper", System.Data.SqlDbType.Bit).Value = vdrPensionFund.blnErCalcBetweenAELowerAndUpper;
				}

				// The two minimum contribution amounts default to 0.0 each on their own; no check
				// compares them with each other or with the percentages above.
				if(vdrPensionFund.IsNull("dblMinEEContribution"))
				{
					rcmd.Parameters.Add("@dblMinEEContribution", System.Data.SqlDbType.Float).Value = 0.0;
				}
				else
				{
					rcmd.Parameters.Add("@dblMinEEContribution", System.Data.SqlDbType.Float).Value = vdrPensionFund.dblMinEEContribution;
				}

				if(vdrPensionFund.IsNull("dblMinTotalContribution"))
				{
					rcmd.Parameters.Add("@dblMinTotalContribution", System.Data.SqlDbType.Float).Value = 0.0;
				}
				else
				{
					rcmd.Parameters.Add("@dblMinTotalContribution", System.Data.SqlDbType.Float).Value = vdrPensionFund.dblMinTotalContribution;
				}

				// lngFKBeneficiary, like the other FK columns, sends 0 when null rather than
				// leaving the parameter out, so the parameter list is the same length for every
				// row.
				if(vdrPensionFund.IsNull("lngFKBeneficiary"))
				{
					rcmd.Parameters.Add("@lngFKBeneficiary", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKBeneficiary", System.Data.SqlDbType.Int).Value = vdrPensionFund.lngFKBeneficiary;
				}

				if(vdrPensionFund.IsNull("blnDefaultAEPension"))
				{
					rcmd.Parameters.Add("@blnDefaultAEPension", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnDefaultAEPension", System.Data.SqlDbType.Bit).Value = vdrPensionFund.blnDefaultAEPension;
				}
			
				// lngAEPensionType is sent as its raw integer. There is no range check, so any
				// integer stored in the row reaches the database, and a DBNull becomes 0.
				if(vdrPensionFund.IsNull("lngAEPensionType"))
				{
					rcmd.Parameters.Add("@lngAEPensionType", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngAEPensionType", System.Data.SqlDbType.Int).Value = vdrPensionFund.lngAEPensionType;
				}

				if(vdrPensionFund.IsNull("blnSelfCertified"))
				{
					rcmd.Parameters.Add("@blnSelfCertified", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnSelfCertified", System.Data.SqlDbType.Bit).Value = vdrPensionFund.blnSelfCertified;
				}

				if(vdrPensionFund.IsNull("blnSalaryExchange"))
				{
					rcmd.Parameters.Add("@blnSalaryExchange", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnSalaryExchange", System.Data.SqlDbType.Bit).Value = vdrPensionFund.blnSalaryExchange;
				}

				// dblErNICReinvestment is the one amount in this stretch between flags; it
				// defaults to 0.0 on null like the other Float parameters.
				if(vdrPensionFund.IsNull("dblErNICReinvestment"))
				{
					rcmd.Parameters.Add("@dblErNICReinvestment", System.Data.SqlDbType.Float).Value = 0.0;
				}
				else
				{
					rcmd.Parameters.Add("@dblErNICReinvestment", System.Data.SqlDbType.Float).Value = vdrPensionFund.dblErNICReinvestment;
				}
				
				// The three NOW codes follow the text rule, each defaulting to an empty string on
				// its own, so any subset of them may be blank in the database.
				if( vdrPensionFund.IsNull( "strNOWPayCode" ) )
				{
					rcmd.Parameters.Add( "@strNOWPayCode", System.Data.SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add( "@strNOWPayCode", System.Data.SqlDbType.NVarChar).Value = vdrPensionFund.strNOWPayCode;
				}		
	
						
				if( vdrPensionFund.IsNull( "strNOWERCode" ) )
				{
					rcmd.Parameters.Add( "@strNOWERCode", System.Data.SqlDbType.NVarChar ).Value = "";
				}
				else
				{
					rcmd.Parameters.Add( "@strNOWERCode", System.Data.SqlDbType.NVarChar ).Value = vdrPensionFund.strNOWERCode;
				}		
	
						
				if( vdrPensionFund.IsNull( "strNOWSchemeCode" ) )
				{
					rcmd.Parameters.Add( "@strNOWSchemeCode", System.Data.SqlDbType.NVarChar ).Value = "";
				}
				else
				{
					rcmd.Parameters.Add( "@strNOWSchemeCode", System.Data.SqlDbType.NVarChar ).Value = vdrPensionFund.strNOWSchemeCode;
				}		
	

				// blnPapdisFormat is a flag like the others: a DBNull sends false.
				if( vdrPensionFund.IsNull("blnPapdisFormat") )
				{
					rcmd.Parameters.Add( "@blnPapdisFormat", System.Data.SqlDbType.Bit ).Value = false;
				}
				else
				{
					rcmd.Parameters.Add( "@blnPapdisFormat", System.Data.SqlDbType.Bit ).Value = vdrPensionFund.blnPapdisFormat;
				}		
	
				
				// lngFKAEGroup and lngFKPaymentSource are further foreign keys that send 0 when
				// null.
				if( vdrPensionFund.IsNull("lngFKAEGroup") )
				{
					rcmd.Parameters.Add("@lngFKAEGroup", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKAEGroup", System.Data.SqlDbType.Int).Value = vdrPensionFund.lngFKAEGroup;
				}		

				if( vdrPensionFund.IsNull("lngFKPaymentSource") )
				{
					rcmd.Parameters.Add("@lngFKPaymentSource", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKPaymentSource", System.Data.SqlDbType.Int).Value = vdrPensionFund.lngFKPaymentSource;
				}

				if( vdrPensionFund.IsNull("blnUseQEDefinitionForPensionablePay") )
				{
					rcmd.Parameters.Add("@blnUseQEDefinitionForPensionablePay", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnUseQEDefinitionForPensionablePay", System.Data.SqlDbType.Bit).Value = vdrPensionFund.blnUseQEDefinitionForPensionablePay;
				}

				// lngWPKPensionFund is an ordinary Int parameter, separate from @lngPK. It is
				// added for every operation and defaults to 0 on null.
				if( vdrPensionFund.IsNull("lngWPKPensionFund") )
				{
					rcmd.Parameters.Add("@lngWPKPensionFund", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngWPKPensionFund", System.Data.SqlDbType.Int).Value = vdrPensionFund.lngWPKPensionFund;
				}

				// The lngenm columns are sent as their stored integers, with 0 on null and no
				// range check on the value.
				if( vdrPensionFund.IsNull("lngenmPortalRowStatus") )
				{
					rcmd.Parameters.Add("@lngenmPortalRowStatus", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngenmPortalRowStatus", System.Data.SqlDbType.Int).Value = vdrPensionFund.lngenmPortalRowStatus;
				}

				// The scheme setup submission date uses the same default date constant as the
				// lock, creation and modification dates.
				if( vdrPensionFund.IsNull("dtmSchemeSetupSubmissionSent") )
				{
					rcmd.Parameters.Add("@dtmSchemeSetupSubmissionSent", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmSchemeSetupSubmissionSent", System.Data.SqlDbType.DateTime).Value = vdrPensionFund.dtmSchemeSetupSubmissionSent;
				}

				// lngAcknowledgementId defaults to 0 on null, and so does
				// lngFKSchemeSetupSubmissionID below.
				if( vdrPensionFund.IsNull("lngAcknowledgementId") )
				{
					rcmd.Parameters.Add("@lngAcknowledgementId", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngAcknowledgementId", System.Data.SqlDbType.Int).Value = vdrPensionFund.lngAcknowledgementId;
				}

				// blnPensionSyncScopeSubmitted and blnUsePensionProviderAPI each default to false
				// on their own, with no link between them in this method.
				if( vdrPensionFund.IsNull("blnPensionSyncScopeSubmitted") )
				{
					rcmd.Parameters.Add("@blnPensionSyncScopeSubmitted", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnPensionSyncScopeSubmitted", System.Data.SqlDbType.Bit).Value = vdrPensionFund.blnPensionSyncScopeSubmitted;
				}

				if( vdrPensionFund.IsNull("blnUsePensionProviderAPI") )
				{
					rcmd.Parameters.Add("@blnUsePensionProviderAPI", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnUsePensionProviderAPI", System.Data.SqlDbType.Bit).Value = vdrPensionFund.blnUsePensionProviderAPI;
				}

				if( vdrPensionFund.IsNull("lngFKSchemeSetupSubmissionID") )
				{
					rcmd.Parameters.Add("@lngFKSchemeSetupSubmissionID", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKSchemeSetupSubmissionID", System.Data.SqlDbType.Int).Value = vdrPensionFund.lngFKSchemeSetupSubmissionID;
				}

				if( vdrPensionFund.IsNull("lngenmPensionSchemeStatus") )
				{
					rcmd.Parameters.Add("@lngenmPensionSchemeStatus", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngenmPensionSchemeStatus", System.Data.SqlDbType.Int).Value = vdrPensionFund.lngenmPensionSchemeStatus;
				}

				if( vdrPensionFund.IsNull("lngenmEmployeeReferenceTypeForComms") )
				{
					rcmd.Parameters.Add("@lngenmEmployeeReferenceTypeForComms", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngenmEmployeeReferenceTypeForComms", System.Data.SqlDbType.Int).Value = vdrPensionFund.lngenmEmployeeReferenceTypeForComms;
				}

				// strPensionSchemeRegistryNumber follows the text rule: an empty string on null.
				if( vdrPensionFund.IsNull("strPensionSchemeRegistryNumber") )
				{
					rcmd.Parameters.Add("@strPensionSchemeRegistryNumber", System.Data.SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strPensionSchemeRegistryNumber", System.Data.SqlDbType.NVarChar).Value = vdrPensionFund.strPensionSchemeRegistryNumber;
				}

				// lngFKPensionFundPreviousYear is an ordinary Int foreign key that sends 0 when
				// null.
				if( vdrPensionFund.IsNull("lngFKPensionFundPreviousYear") )
				{
					rcmd.Parameters.Add("@lngFKPensionFundPreviousYear", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKPensionFundPreviousYear", System.Data.SqlDbType.Int).Value = vdrPensionFund.lngFKPensionFundPreviousYear;
				}

				if( vdrPensionFund.IsNull("blnReinvestAllEmployeeSavings") )
				{
					rcmd.Parameters.Add("@blnReinvestAllEmployeeSavings", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnReinvestAllEmployeeSavings", System.Data.SqlDbType.Bit).Value = vdrPensionFund.blnReinvestAllEmployeeSavings;
				}
				
				// strID, the last parameter added, is sent as VarChar rather than NVarChar, so it
				// travels as non-Unicode text. A null defaults to an empty string like the other
				// text columns.
				if( vdrPensionFund.IsNull("strID") )
				{
					rcmd.Parameters.Add("@strID", System.Data.SqlDbType.VarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strID", System.Data.SqlDbType.VarChar).Value = vdrPensionFund.strID;
				}

			}
			catch(System.Data.SqlClient.SqlException e)
			{
				// Both catch blocks set the flag and rethrow the caught exception, so neither one
				// swallows an error. The separate SqlException clause behaves the same as the
				// general one.
				blnReturn = false;
				throw e;
			}
			catch (System.Exception e) 
			{
				blnReturn = false;
				throw e;
			}

			// Reached only when every Add succeeded, so the value returned here is true.
			return blnReturn;
		}



		/// <summary>
		/// Set's all the pension fund parameter's from  the given business object.
		/// </summary>
		/// <param name="vobjPensionFund">The business object that contains the details.</param>
		/// <param name="venmSQLOperation">The current SQL operation being performed.</param>
		/// <param name="rcmd">The command that needs the SQL parameter's supplying to it.</param>
		/// <returns>True or false indicating whether the setting of the parameters was successful.</returns>
		public bool SetParameter( ref SqlCommand rcmd, IXVENOR.Lists.Table.PensionFund vobjPensionFund
			, clsEnum.enmSQLOperation venmSQLOperation
		)
		{
			// As in the row overload, the flag turns false only just before a rethrow, so a
			// completed call returns true.
			bool blnReturn = true;

			// The business object exposes plain properties with no DBNull state, so this overload
			// needs no IsNull lookups and cannot fail on a misspelled column name. A null
			// vobjPensionFund or rcmd makes the first member access throw, and that exception is
			// rethrown.
			try
			{
				// The same rule as the row overload applies: @lngPK is added only on Update and
				// always first. For the same operation, both overloads therefore build collections
				// in the same order.
				if(venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					// The key is sent as found on the object. No check here stops an Update from
					// going out with whatever value lngPKPensionFund holds.
					rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngPKPensionFund;
				}

				// Both branches assign the same property, so the test does not change the result:
				// the number goes out as it stands, and 0 goes out as 0. The row overload turns a
				// DBNull key into 0, so a null key on a row and a 0 on an object reach the
				// database identically.
				if(vobjPensionFund.lngFKCompany != 0)
				{
					rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngFKCompany;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngFKCompany;
				}

				if(vobjPensionFund.lngFKGeneralLedger != 0)
				{
					rcmd.Parameters.Add("@lngFKGeneralLedger", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngFKGeneralLedger;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKGeneralLedger", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngFKGeneralLedger;
				}

				// Only the text properties are rewritten. A null string becomes an empty string,
				// matching the row overload, while an empty string passes through unchanged.
				if(vobjPensionFund.strPensionFundName == null)
				{
					rcmd.Parameters.Add("@strPensionFundName", System.Data.SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strPensionFundName", System.Data.SqlDbType.NVarChar).Value = vobjPensionFund.strPensionFundName;
				}

				if(vobjPensionFund.strSchemeRef == null)
				{
					rcmd.Parameters.Add("@strSchemeRef", System.Data.SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strSchemeRef", System.Data.SqlDbType.NVarChar).Value = vobjPensionFund.strSchemeRef;
				}

				if(vobjPensionFund.strSCONCOMP == null)
				{
					rcmd.Parameters.Add("@strSCONCOMP", System.Data.SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strSCONCOMP", System.Data.SqlDbType.NVarChar).Value = vobjPensionFund.strSCONCOMP;
				}

				if(vobjPensionFund.strSCONCOMPSuffix == null)
				{
					rcmd.Parameters.Add("@strSCONCOMPSuffix", System.Data.SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strSCONCOMPSuffix", System.Data.SqlDbType.NVarChar).Value = vobjPensionFund.strSCONCOMPSuffix;
				}

				// Integer type columns pass straight through from both branches. An object value
				// of 3 sends 3, and 0 sends 0.
				if(vobjPensionFund.lngSCONCOMPSchemeType != 0)
				{
					rcmd.Parameters.Add("@lngSCONCOMPSchemeType", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngSCONCOMPSchemeType;
				}
				else
				{
					rcmd.Parameters.Add("@lngSCONCOMPSchemeType", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngSCONCOMPSchemeType;
				}

				if(vobjPensionFund.strSCONCOSR == null)
				{
					rcmd.Parameters.Add("@strSCONCOSR", System.Data.SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strSCONCOSR", System.Data.SqlDbType.NVarChar).Value = vobjPensionFund.strSCONCOSR;
				}

				if(vobjPensionFund.strSCONCOSRSuffix == null)
				{
					rcmd.Parameters.Add("@strSCONCOSRSuffix", System.Data.SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strSCONCOSRSuffix", System.Data.SqlDbType.NVarChar).Value = vobjPensionFund.strSCONCOSRSuffix;
				}

				if(vobjPensionFund.lngSCONCOSRSchemeType != 0)
				{
					rcmd.Parameters.Add("@lngSCONCOSRSchemeType", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngSCONCOSRSchemeType;
				}
				else
				{
					rcmd.Parameters.Add("@lngSCONCOSRSchemeType", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngSCONCOSRSchemeType;
				}

				// For flags, both branches assign the same property, so true sends true and false
				// sends false. A bool has no null state, so the row overload's DBNull-to-false
				// case never arises here.
				if(vobjPensionFund.blnIRAPP)
				{
					rcmd.Parameters.Add("@blnIRAPP", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnIRAPP;
				}
				else
				{
					rcmd.Parameters.Add("@blnIRAPP", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnIRAPP;
				}

				if(vobjPensionFund.lngECONSCONSelection != 0)
				{
					rcmd.Parameters.Add("@lngECONSCONSelection", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngECONSCONSelection;
				}
				else
				{
					rcmd.Parameters.Add("@lngECONSCONSelection", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngECONSCONSelection;
				}

				if(vobjPensionFund.blnGrossLessBasicRateTax)
				{
					rcmd.Parameters.Add("@blnGrossLessBasicRateTax", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnGrossLessBasicRateTax;
				}
				else
				{
					rcmd.Parameters.Add("@blnGrossLessBasicRateTax", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnGrossLessBasicRateTax;
				}

				if(vobjPensionFund.blnHoliday)
				{
					rcmd.Parameters.Add("@blnHoliday", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnHoliday;
				}
				else
				{
					rcmd.Parameters.Add("@blnHoliday", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnHoliday;
				}

				// Dates are passed as the object holds them in both branches. Unlike the row
				// overload, nothing here substitutes clsDefaultColumnValues.dtm_DEFAULT_VALUE, so
				// the two overloads send the same date only when the object already holds the
				// value the row path would have substituted.
				if(vobjPensionFund.dtmLockedDate != null)
				{
					rcmd.Parameters.Add("@dtmLockedDate", System.Data.SqlDbType.DateTime).Value = vobjPensionFund.dtmLockedDate;
				}
				else
				{
					rcmd.Parameters.Add("@dtmLockedDate", System.Data.SqlDbType.DateTime).Value = vobjPensionFund.dtmLockedDate;
				}

				if(vobjPensionFund.strLockedBy == null)
				{
					rcmd.Parameters.Add("@strLockedBy", System.Data.SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strLockedBy", System.Data.SqlDbType.NVarChar).Value = vobjPensionFund.strLockedBy;
				}

				// Creation and modification dates are not stamped here either; the object must
				// already hold the values that should be written.
				if(vobjPensionFund.dtmCreationDate != null)
				{
					rcmd.Parameters.Add("@dtmCreationDate", System.Data.SqlDbType.DateTime).Value = vobjPensionFund.dtmCreationDate;
				}
				else
				{
					rcmd.Parameters.Add("@dtmCreationDate", System.Data.SqlDbType.DateTime).Value = vobjPensionFund.dtmCreationDate;
				}

				if(vobjPensionFund.dtmModificationDate != null)
				{
					rcmd.Parameters.Add("@dtmModificationDate", System.Data.SqlDbType.DateTime).Value = vobjPensionFund.dtmModificationDate;
				}
				else
				{
					rcmd.Parameters.Add("@dtmModificationDate", System.Data.SqlDbType.DateTime).Value = vobjPensionFund.dtmModificationDate;
				}

				if(vobjPensionFund.blnEeGrossLessBasicRateTax)
				{
					rcmd.Parameters.Add("@blnEeGrossLessBasicRateTax", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnEeGrossLessBasicRateTax;
				}
				else
				{
					rcmd.Parameters.Add("@blnEeGrossLessBasicRateTax", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnEeGrossLessBasicRateTax;
				}

				if(vobjPensionFund.blnErGrossLessBasicRateTax)
				{
					rcmd.Parameters.Add("@blnErGrossLessBasicRateTax", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnErGrossLessBasicRateTax;
				}
				else
				{
					rcmd.Parameters.Add("@blnErGrossLessBasicRateTax", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnErGrossLessBasicRateTax;
				}

				if(vobjPensionFund.blnEeCalcBetweenLELandUAP)
				{
					rcmd.Parameters.Add("@blnEeCalcBetweenLELandUAP", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnEeCalcBetweenLELandUAP;
				}
				else
				{
					rcmd.Parameters.Add("@blnEeCalcBetweenLELandUAP", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnEeCalcBetweenLELandUAP;
				}

				if(vobjPensionFund.blnErCalcBetweenLELandUAP)
				{
					rcmd.Parameters.Add("@blnErCalcBetweenLELandUAP", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnErCalcBetweenLELandUAP;
				}
				else
				{
					rcmd.Parameters.Add("@blnErCalcBetweenLELandUAP", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnErCalcBetweenLELandUAP;
				}

				if(vobjPensionFund.blnEeCalcBetweenLELandUEL)
				{
					rcmd.Parameters.Add("@blnEeCalcBetweenLELandUEL", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnEeCalcBetweenLELandUEL;
				}
				else
				{
					rcmd.Parameters.Add("@blnEeCalcBetweenLELandUEL", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnEeCalcBetweenLELandUEL;
				}

				if(vobjPensionFund.blnErCalcBetweenLELandUEL)
				{
					rcmd.Parameters.Add("@blnErCalcBetweenLELandUEL", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnErCalcBetweenLELandUEL;
				}
				else
				{
					rcmd.Parameters.Add("@blnErCalcBetweenLELandUEL", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnErCalcBetweenLELandUEL;
				}

				if(vobjPensionFund.blnErPaysEeNIRebate)
				{
					rcmd.Parameters.Add("@blnErPaysEeNIRebate", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnErPaysEeNIRebate;
				}
				else
				{
					rcmd.Parameters.Add("@blnErPaysEeNIRebate", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnErPaysEeNIRebate;
				}

				// Float amounts pass through unscaled from both branches, and 0.0 is sent as 0.0,
				// the same as the row overload's default for a null amount.
				if(vobjPensionFund.dblEePercentage != 0.0)
				{
					rcmd.Parameters.Add("@dblEePercentage", System.Data.SqlDbType.Float).Value = vobjPensionFund.dblEePercentage;
				}
				else
				{
					rcmd.Parameters.Add("@dblEePercentage", System.Data.SqlDbType.Float).Value = vobjPensionFund.dblEePercentage;
				}

				if(vobjPensionFund.dblErPercentage != 0.0)
				{
					rcmd.Parameters.Add("@dblErPercentage", System.Data.SqlDbType.Float).Value = vobjPensionFund.dblErPercentage;
				}
				else
				{
					rcmd.Parameters.Add("@dblErPercentage", System.Data.SqlDbType.Float).Value = vobjPensionFund.dblErPercentage;
				}

				if(vobjPensionFund.blnEeAboveUEL)
				{
					rcmd.Parameters.Add("@blnEeAboveUEL", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnEeAboveUEL;
				}
				else
				{
					rcmd.Parameters.Add("@blnEeAboveUEL", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnEeAboveUEL;
				}

				if(vobjPensionFund.blnErAboveUEL)
				{
					rcmd.Parameters.Add("@blnErAboveUEL", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnErAboveUEL;
				}
				else
				{
					rcmd.Parameters.Add("@blnErAboveUEL", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnErAboveUEL;
				}

				if(vobjPensionFund.blnQualifyingScheme)
				{
					rcmd.Parameters.Add("@blnQualifyingScheme", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnQualifyingScheme;
				}
				else
				{
					rcmd.Parameters.Add("@blnQualifyingScheme", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnQualifyingScheme;
				}

				if(vobjPensionFund.dblMaximumContribution != 0.0)
				{
					rcmd.Parameters.Add("@dblMaximumContribution", System.Data.SqlDbType.Float).Value = vobjPensionFund.dblMaximumContribution;
				}
				else
				{
					rcmd.Parameters.Add("@dblMaximumContribution", System.Data.SqlDbType.Float).Value = vobjPensionFund.dblMaximumContribution;
				}

				if(vobjPensionFund.blnNetPayArrangement)
				{
					rcmd.Parameters.Add("@blnNetPayArrangement", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnNetPayArrangement;
				}
				else
				{
					rcmd.Parameters.Add("@blnNetPayArrangement", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnNetPayArrangement;
				}

				if(vobjPensionFund.blnMaxContribution)
				{
					rcmd.Parameters.Add("@blnMaxContribution", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnMaxContribution;
				}
				else
				{
					rcmd.Parameters.Add("@blnMaxContribution", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnMaxContribution;
				}

				if(vobjPensionFund.blnEmployeeCalcBetweenAELowerAndUpper)
				{
					rcmd.Parameters.Add("@blnEmployeeCalcBetweenAELowerAndUpper", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnEmployeeCalcBetweenAELowerAndUpper;
				}
				else
				{
					rcmd.Parameters.Add("@blnEmployeeCalcBetweenAELowerAndUpper", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnEmployeeCalcBetweenAELowerAndUpper;
				}

				if(vobjPensionFund.blnErCalcBetweenAELowerAndUpper)
				{
					rcmd.Parameters.Add("@blnErCalcBetweenAELowerAndUpper", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnErCalcBetweenAELowerAndUpper;
				}
				else
				{
					rcmd.Parameters.Add("@blnErCalcBetweenAELowerAndUpper", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnErCalcBetweenAELowerAndUpper;
				}

				if(vobjPensionFund.dblMinEEContribution != 0.0)
				{
					rcmd.Parameters.Add("@dblMinEEContribution", System.Data.SqlDbType.Float).Value = vobjPensionFund.dblMinEEContribution;
				}
				else
				{
					rcmd.Parameters.Add("@dblMinEEContribution", System.Data.SqlDbType.Float).Value = vobjPensionFund.dblMinEEContribution;
				}

				if(vobjPensionFund.dblMinTotalContribution != 0.0)
				{
					rcmd.Parameters.Add("@dblMinTotalContribution", System.Data.SqlDbType.Float).Value = vobjPensionFund.dblMinTotalContribution;
				}
				else
				{
					rcmd.Parameters.Add("@dblMinTotalContribution", System.Data.SqlDbType.Float).Value = vobjPensionFund.dblMinTotalContribution;
				}

				// lngFKBeneficiary and the other foreign keys are sent even when 0, so the
				// parameter list keeps a fixed set of names whatever the object contains.
				if(vobjPensionFund.lngFKBeneficiary != 0)
				{
					rcmd.Parameters.Add("@lngFKBeneficiary", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngFKBeneficiary;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKBeneficiary", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngFKBeneficiary;
				}

				if(vobjPensionFund.blnDefaultAEPension)
				{
					rcmd.Parameters.Add("@blnDefaultAEPension", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnDefaultAEPension;
				}
				else
				{
					rcmd.Parameters.Add("@blnDefaultAEPension", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnDefaultAEPension;
				}
														
				if(vobjPensionFund.lngAEPensionType != 0)
				{
					rcmd.Parameters.Add("@lngAEPensionType", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngAEPensionType;
				}
				else
				{
					rcmd.Parameters.Add("@lngAEPensionType", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngAEPensionType;
				}

				if(vobjPensionFund.blnSelfCertified)
				{
					rcmd.Parameters.Add("@blnSelfCertified", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnSelfCertified;
				}
				else
				{
					rcmd.Parameters.Add("@blnSelfCertified", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnSelfCertified;
				}

				if(vobjPensionFund.blnSalaryExchange)
				{
					rcmd.Parameters.Add("@blnSalaryExchange", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnSalaryExchange;
				}
				else
				{
					rcmd.Parameters.Add("@blnSalaryExchange", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnSalaryExchange;
				}

				// dblErNICReinvestment is passed through as it stands, with no rounding or
				// clamping.
				if(vobjPensionFund.dblErNICReinvestment != 0.0)
				{
					rcmd.Parameters.Add("@dblErNICReinvestment", System.Data.SqlDbType.Float).Value = vobjPensionFund.dblErNICReinvestment;
				}
				else
				{
					rcmd.Parameters.Add("@dblErNICReinvestment", System.Data.SqlDbType.Float).Value = vobjPensionFund.dblErNICReinvestment;
				}
				
				// Each NOW code is checked for null separately, so one missing code becomes an
				// empty string without affecting the other two.
				if( vobjPensionFund.strNOWPayCode == null )
				{
					rcmd.Parameters.Add( "@strNOWPayCode", System.Data.SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add( "@strNOWPayCode", System.Data.SqlDbType.NVarChar).Value = vobjPensionFund.strNOWPayCode;
				}		
	
						
				if( vobjPensionFund.strNOWERCode == null )
				{
					rcmd.Parameters.Add( "@strNOWERCode", System.Data.SqlDbType.NVarChar ).Value = "";
				}
				else
				{
					rcmd.Parameters.Add( "@strNOWERCode", System.Data.SqlDbType.NVarChar ).Value = vobjPensionFund.strNOWERCode;
				}		
	
						
				if( vobjPensionFund.strNOWSchemeCode == null )
				{
					rcmd.Parameters.Add( "@strNOWSchemeCode", System.Data.SqlDbType.NVarChar ).Value = "";
				}
				else
				{
					rcmd.Parameters.Add( "@strNOWSchemeCode", System.Data.SqlDbType.NVarChar ).Value = vobjPensionFund.strNOWSchemeCode;
				}		
	
				if( vobjPensionFund.blnPapdisFormat)
				{
					rcmd.Parameters.Add( "@blnPapdisFormat", System.Data.SqlDbType.Bit ).Value = vobjPensionFund.blnPapdisFormat;
				}
				else
				{
					rcmd.Parameters.Add( "@blnPapdisFormat", System.Data.SqlDbType.Bit ).Value = vobjPensionFund.blnPapdisFormat;
				}		
	
				
				if( vobjPensionFund.lngFKAEGroup != 0)
				{
					rcmd.Parameters.Add("@lngFKAEGroup", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngFKAEGroup;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKAEGroup", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngFKAEGroup;
				}		

				if( vobjPensionFund.lngFKPaymentSource != 0)
				{
					rcmd.Parameters.Add("@lngFKPaymentSource", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngFKPaymentSource;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKPaymentSource", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngFKPaymentSource;
				}

				if( vobjPensionFund.blnUseQEDefinitionForPensionablePay)
				{
					rcmd.Parameters.Add("@blnUseQEDefinitionForPensionablePay", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnUseQEDefinitionForPensionablePay;
				}
				else
				{
					rcmd.Parameters.Add("@blnUseQEDefinitionForPensionablePay", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnUseQEDefinitionForPensionablePay;
				}

				if( vobjPensionFund.lngWPKPensionFund != 0)
				{
					rcmd.Parameters.Add("@lngWPKPensionFund", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngWPKPensionFund;
				}
				else
				{
					rcmd.Parameters.Add("@lngWPKPensionFund", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngWPKPensionFund;
				}

				// The lngenm properties are sent as integers with no range check, the same as on
				// the row path.
				if( vobjPensionFund.lngenmPortalRowStatus != 0)
				{
					rcmd.Parameters.Add("@lngenmPortalRowStatus", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngenmPortalRowStatus;
				}
				else
				{
					rcmd.Parameters.Add("@lngenmPortalRowStatus", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngenmPortalRowStatus;
				}

				// The scheme setup submission date follows the pass-through rule of the other
				// object dates, with no default constant applied.
				if( vobjPensionFund.dtmSchemeSetupSubmissionSent != null)
				{
					rcmd.Parameters.Add("@dtmSchemeSetupSubmissionSent", System.Data.SqlDbType.DateTime).Value = vobjPensionFund.dtmSchemeSetupSubmissionSent;
				}
				else
				{
					rcmd.Parameters.Add("@dtmSchemeSetupSubmissionSent", System.Data.SqlDbType.DateTime).Value = vobjPensionFund.dtmSchemeSetupSubmissionSent;
				}

				if( vobjPensionFund.lngAcknowledgementId != 0)
				{
					rcmd.Parameters.Add("@lngAcknowledgementId", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngAcknowledgementId;
				}
				else
				{
					rcmd.Parameters.Add("@lngAcknowledgementId", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngAcknowledgementId;
				}

				if( vobjPensionFund.blnPensionSyncScopeSubmitted )
				{
					rcmd.Parameters.Add("@blnPensionSyncScopeSubmitted", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnPensionSyncScopeSubmitted;
				}
				else
				{
					rcmd.Parameters.Add("@blnPensionSyncScopeSubmitted", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnPensionSyncScopeSubmitted;
				}

				if( vobjPensionFund.blnUsePensionProviderAPI )
				{
					rcmd.Parameters.Add("@blnUsePensionProviderAPI", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnUsePensionProviderAPI;
				}
				else
				{
					rcmd.Parameters.Add("@blnUsePensionProviderAPI", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnUsePensionProviderAPI;
				}

				if( vobjPensionFund.lngFKSchemeSetupSubmissionID != 0)
				{
					rcmd.Parameters.Add("@lngFKSchemeSetupSubmissionID", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngFKSchemeSetupSubmissionID;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKSchemeSetupSubmissionID", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngFKSchemeSetupSubmissionID;
				}

				if( vobjPensionFund.lngenmPensionSchemeStatus != 0)
				{
					rcmd.Parameters.Add("@lngenmPensionSchemeStatus", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngenmPensionSchemeStatus;
				}
				else
				{
					rcmd.Parameters.Add("@lngenmPensionSchemeStatus", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngenmPensionSchemeStatus;
				}

				if( vobjPensionFund.lngenmEmployeeReferenceTypeForComms != 0)
				{
					rcmd.Parameters.Add("@lngenmEmployeeReferenceTypeForComms", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngenmEmployeeReferenceTypeForComms;
				}
				else
				{
					rcmd.Parameters.Add("@lngenmEmployeeReferenceTypeForComms", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngenmEmployeeReferenceTypeForComms;
				}

				// strPensionSchemeRegistryNumber is the only text value in this stretch and
				// follows the null-to-empty rule.
				if( vobjPensionFund.strPensionSchemeRegistryNumber == null )
				{
					rcmd.Parameters.Add("@strPensionSchemeRegistryNumber", System.Data.SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strPensionSchemeRegistryNumber", System.Data.SqlDbType.NVarChar).Value = vobjPensionFund.strPensionSchemeRegistryNumber;
				}

				if( vobjPensionFund.lngFKPensionFundPreviousYear != 0)
				{
					rcmd.Parameters.Add("@lngFKPensionFundPreviousYear", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngFKPensionFundPreviousYear;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKPensionFundPreviousYear", System.Data.SqlDbType.Int).Value = vobjPensionFund.lngFKPensionFundPreviousYear;
				}

				if( vobjPensionFund.blnReinvestAllEmployeeSavings)
				{
					rcmd.Parameters.Add("@blnReinvestAllEmployeeSavings", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnReinvestAllEmployeeSavings;
				}
				else
				{
					rcmd.Parameters.Add("@blnReinvestAllEmployeeSavings", System.Data.SqlDbType.Bit).Value = vobjPensionFund.blnReinvestAllEmployeeSavings;
				}
				
				// strID is again sent as non-Unicode VarChar, with an empty string for null, so
				// both overloads agree on its type and default.
				if( vobjPensionFund.strID == null )
				{
					rcmd.Parameters.Add("@strID", System.Data.SqlDbType.VarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strID", System.Data.SqlDbType.VarChar).Value = vobjPensionFund.strID;
				}

			}
			catch(System.Data.SqlClient.SqlException e)
			{
				// The catch blocks mirror the row overload: the flag is set false and the
				// exception is rethrown at once.
				blnReturn = false;
				throw e;
			}
			catch (System.Exception e) 
			{
				blnReturn = false;
				throw e;
			}

			// Reached only after every parameter was added, so this returns true.
			return blnReturn;
		}
	}
}
