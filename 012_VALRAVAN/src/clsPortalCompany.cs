/*
 * Moves company data between a portal-facing company view and the local company table. The read
 * methods hand a typed view table to the portal-company data access class and pass back its flag
 * or rows, rethrowing anything it throws. SavePortalCompany opens its own connection and
 * transaction, copies a portal row onto an existing or new company row through
 * TransferPortalCompanyValuesToCompany, saves it, and for a new company calls
 * SavePortalCompanyRelatedTables on the same transaction before committing. The UpdateCompanyWPK
 * overloads and SetPortalCompanyAsSubmitted write a portal key onto a local company, set its row
 * status to Sent and report through the caller's message list. The class keeps no fields, so each
 * method builds its own helper objects.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using vwPortalCompanyDataTable = IXVENOR.Datasets.Extended.dstxPortalCompany.vwPortalCompanyDataTable;
using vwPortalCompanyRow = IXVENOR.Datasets.Extended.dstxPortalCompany.vwPortalCompanyRow;
using dstCompany = IXVENOR.Datasets.Standard.dstCompany;
using dstTaxDistrict = IXVENOR.Datasets.Standard.dstTaxDistrict;
using VALRAVAN.Classes.WebAPI.DTOs.Response;
using VALRAVAN.Classes.WebAPI.Responses;

namespace VALRAVAN
{
    public class clsPortalCompany : IPortalCompany
    {
        #region Selects

        /// <summary>
        /// Fills the caller's table with the portal company row for vintPK and returns the data
        /// access layer's flag. Any exception is rethrown, so a false return can only come from
        /// SelectRow itself.
        /// </summary>
        public bool GetPortalCompanyRow(int vintPK, ref vwPortalCompanyDataTable rdtPortalCompany)
        {
            bool blnreturn = true;

            IXVENOR.clsDALPortalCompany dalPortalCompany = new IXVENOR.clsDALPortalCompany();

            try
            {
                blnreturn = dalPortalCompany.SelectRow(vintPK, ref rdtPortalCompany);
            }
            catch (System.Data.SqlClient.SqlException SQLex)
            {
                blnreturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnreturn = false;
                throw ex;
            }

            return blnreturn;
        }

        /// <summary>
        /// Unlike the ref overload, this builds its own table, ignores the select's flag and
        /// returns the first row. If nothing was found, indexing row zero of the empty table throws
        /// instead of returning null.
        /// </summary>
        public vwPortalCompanyRow GetPortalCompanyRow(int vintPK)
        {
            bool blnreturn = true;

            IXVENOR.clsDALPortalCompany dalPortalCompany = new IXVENOR.clsDALPortalCompany();
            vwPortalCompanyDataTable dtPortalCompany = new vwPortalCompanyDataTable();

            try
            {
                blnreturn = dalPortalCompany.SelectRow(vintPK, ref dtPortalCompany);
            }
            catch (System.Data.SqlClient.SqlException SQLex)
            {
                blnreturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnreturn = false;
                throw ex;
            }

            // A caller that needs to tell a missing key from a failure should use the ref
            // overload, which returns the flag and leaves the indexing to them.
            return dtPortalCompany[0];
        }

        /// <summary>
        /// Fills the caller's table with every row the data access layer's SelectRows returns and
        /// passes its flag back.
        /// </summary>
        public bool GetPortalCompanyRows(ref vwPortalCompanyDataTable rdtPortalCompany)
        {
            bool blnreturn = true;

            IXVENOR.clsDALPortalCompany dalPortalCompany = new IXVENOR.clsDALPortalCompany();

            try
            {
                blnreturn = dalPortalCompany.SelectRows(ref rdtPortalCompany);
            }
            catch (System.Data.SqlClient.SqlException SQLex)
            {
                blnreturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnreturn = false;
                throw ex;
            }

            return blnreturn;
        }

        #endregion

        /// <summary>
        /// Looks up the local company by objResult.intLocalID. When found, the portal key and Sent
        /// status are written through SetRecordAsSubmittedToPortal. When not found, the result is
        /// queued in a temporary table under "Company" to be applied later, and the method returns
        /// false even though the queuing may have succeeded.
        /// </summary>
        public bool UpdateCompanyWPK(clsResult objResult, ref List<clsBLLMessage> lsBLLMessage)
        {
            bool blnReturn = false;

            IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable dtCompany = new IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable();
            IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow drCompany = (IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow)dtCompany.NewRow();

            clsCompany objCompany = new clsCompany();
            clsTempWPKUpdate objTemp = new clsTempWPKUpdate();

            // GetCompanyRow fills dtCompany, which is then handed on so the helper can work on row
            // zero without a second lookup.
            if (objCompany.GetCompanyRow(objResult.intLocalID, ref dtCompany))
            {
                blnReturn = SetRecordAsSubmittedToPortal(objResult, dtCompany, ref lsBLLMessage);
            }
            else
            {
                // The "Company" label is what the temporary store files this result under, so
                // later processing can tell which table the key belongs to.
                objTemp.SaveToTempTableToProcessLater(objResult, "Company", ref lsBLLMessage);
            }

            return blnReturn;
        }

        /// <summary>
        /// Works on row zero of the table the caller's lookup filled, so the table must hold at
        /// least one row. The portal key from intWPK and the Sent status are written onto it,
        /// UpdateRow persists it, and one message is added either way: Information naming the
        /// company on success, Critical on failure.
        /// </summary>
        private bool SetRecordAsSubmittedToPortal(clsResult objResult, dstCompany.tblCompanyDataTable dtCompany, ref List<clsBLLMessage> lsBLLMessage)
        {
            bool blnReturn = false;

            dstCompany.tblCompanyRow drCompany = (IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow)dtCompany.NewRow();

            clsCompany objCompany = new clsCompany();

            drCompany = dtCompany[0];
            // The value is cast to int to fit the company row's column.
            drCompany.lngWPKCompany = (int)objResult.intWPK;
            drCompany.lngenmPortalRowStatus = (int)GalneRen.Portal.Enums.PortalRowStatus.Sent;

            // UpdateRow's result alone picks the message and the return value; it may also add its
            // own messages to the same list.
            blnReturn = objCompany.UpdateRow(drCompany, ref lsBLLMessage);

            if (blnReturn)
            {
                lsBLLMessage.Add(new clsBLLMessage("Upload Successful", drCompany.strCompanyName, "Company " + drCompany.strCompanyName + " has been uploaded to the portal.", clsEnum.enmMessageType.Information));
            }
            else
            {
                lsBLLMessage.Add(new clsBLLMessage("Update Error", drCompany.strCompanyName, " Error updating company locally.", clsEnum.enmMessageType.Critical));
            }
            return blnReturn;
        }

        /// <summary>
        /// Same flow as the clsResult overload, but the company is found by the global id in strId
        /// and the portal key comes from lngWPK. If no company matches, nothing is queued and no
        /// message is added; the method just returns false.
        /// </summary>
        public bool UpdateCompanyWPK(SaveResultDto objResult, ref List<clsBLLMessage> lsBLLMessage)
        {
            bool blnReturn = false;

            IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable dtCompany = new IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable();
            IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow drCompany = (IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow)dtCompany.NewRow();

            clsCompany objCompany = new clsCompany();
            clsTempWPKUpdate objTemp = new clsTempWPKUpdate();

            if (objCompany.GetCompanyRowByGlobalId(objResult.strId, ref dtCompany))
            {
                blnReturn = SetRecordAsSubmittedToPortal(objResult, dtCompany, ref lsBLLMessage);
            }

            return blnReturn;
        }

        /// <summary>
        /// Mirrors the clsResult helper: row zero of the looked-up table gets lngWPK cast to int
        /// and the Sent status, then UpdateRow decides between the success and error messages.
        /// </summary>
        private bool SetRecordAsSubmittedToPortal(SaveResultDto objResult, dstCompany.tblCompanyDataTable dtCompany, ref List<clsBLLMessage> lsBLLMessage)
        {
            bool blnReturn = false;

            dstCompany.tblCompanyRow drCompany = (IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow)dtCompany.NewRow();

            clsCompany objCompany = new clsCompany();

            drCompany = dtCompany[0];
            drCompany.lngWPKCompany = (int)objResult.lngWPK;
            drCompany.lngenmPortalRowStatus = (int)GalneRen.Portal.Enums.PortalRowStatus.Sent;

            blnReturn = objCompany.UpdateRow(drCompany, ref lsBLLMessage);

            if (blnReturn)
            {
                lsBLLMessage.Add(new clsBLLMessage("Upload Successful", drCompany.strCompanyName, "Company " + drCompany.strCompanyName + " has been uploaded to the portal.", clsEnum.enmMessageType.Information));
            }
            else
            {
                lsBLLMessage.Add(new clsBLLMessage("Update Error", drCompany.strCompanyName, " Error updating company locally.", clsEnum.enmMessageType.Critical));
            }
            return blnReturn;
        }

        /// <summary>
        /// Creates the default rows a newly inserted company needs, all on the caller's open
        /// connection and transaction. The six steps run in a fixed order: calendar, none rows,
        /// user company defaults, company link, company extension and declarations. A failed step
        /// clears the flag but the later steps still run. Nothing is committed here; the caller
        /// commits only on true. Only the none-rows step receives vintWPKCompany.
        /// </summary>
        public bool SavePortalCompanyRelatedTables(int vintPKCompany, int vintWPKCompany, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrnCompany)
        {
            bool blnreturn = true;

            // Passed as false into CreateUserCompanyDefaultRows, which is the only step that takes
            // this argument.
            bool blnScalpel = false;

            clsCompany objCompany = new clsCompany();
            clsUserCompany objUserCompany = new clsUserCompany();
            clsCompanyLink objCompanyLink = new clsCompanyLink();
            clsCompanyExtension objCompanyExtension = new clsCompanyExtension();
            clsEOYTotal objEOYTotal = new clsEOYTotal();
            clsP35Detail objP35Detail = new clsP35Detail();

            try
            {
                #region Company Calendar

                // Each step gets the same connection and transaction by ref, so all of its writes
                // belong to one unit that can be rolled back together.
                if (!objCompany.CreateCompanyCalendarRows(vintPKCompany, ref rlsBLLMessage,
                                               ref rcnn, ref rtrnCompany))
                {
                    blnreturn = false;
                }

                #endregion

                #region Company None

                if (!objCompany.CreateCompanyNoneRowsForPortalCompany(vintPKCompany, vintWPKCompany, ref rlsBLLMessage,
                                                            ref rcnn, ref rtrnCompany))
                {
                    blnreturn = false;
                }

                #endregion

                #region User Company Defaults

                if (!objUserCompany.CreateUserCompanyDefaultRows(vintPKCompany, ref rlsBLLMessage,
                                                       ref rcnn, ref rtrnCompany, blnScalpel))
                {
                    blnreturn = false;
                }

                #endregion

                #region CompanyLink

                if (!objCompanyLink.CreateCompanyLinkDefaultRow(vintPKCompany, ref rlsBLLMessage,
                                                    ref rcnn, ref rtrnCompany))
                {
                    blnreturn = false;
                }

                #endregion

                #region CompanyExtension

                if (!objCompanyExtension.CreateCompanyExtensionDefaultRow(vintPKCompany, ref rlsBLLMessage,
                                                       ref rcnn, ref rtrnCompany))
                {
                    blnreturn = false;
                }

                #endregion

                #region P35 Details

                if (!objP35Detail.CreateDefaultDeclarationsRow(vintPKCompany, ref rlsBLLMessage,
                                                          ref rcnn, ref rtrnCompany))
                {
                    blnreturn = false;
                }

                // The rollback happens here once all steps have run. SavePortalCompany then skips
                // Commit because the flag is false, so the transaction is ended only once.
                if (!blnreturn)
                {
                    rtrnCompany.Rollback();
                }
                #endregion
            }
            catch (System.Data.SqlClient.SqlException SQLex)
            {
                // An exception from any step rolls back the shared transaction before rethrowing,
                // so the caller's catch sees the exception after the work is already undone.
                rtrnCompany.Rollback();
                blnreturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                rtrnCompany.Rollback();
                blnreturn = false;
                throw ex;
            }
            finally
            {
            }


            return blnreturn;
        }

        /// <summary>
        /// Copies each portal view column onto the company row, replacing nulls with fixed
        /// defaults: an empty string for text, false for flags, 0 for numbers, dtm_DEFAULT_VALUE
        /// for dates and Sent for the row status. The tax district is resolved by a name lookup
        /// rather than copied. The flag starts true and is only cleared on a path that rethrows, so
        /// the method returns true whenever it returns.
        /// </summary>
        public bool TransferPortalCompanyValuesToCompany(ref vwPortalCompanyRow rdrCompanyPortal,
            ref dstCompany.tblCompanyRow rdrCompany)
        {
            bool blnreturn = true;
            clsTaxDistrict objTaxDistrict = new clsTaxDistrict();
            dstTaxDistrict.tblTaxDistrictDataTable dtTaxDistrict = new dstTaxDistrict.tblTaxDistrictDataTable();

            try
            {
                // The company name is copied without a null check. If the portal column is null,
                // the typed accessor throws and the exception leaves through the catch blocks
                // below.
                rdrCompany.strCompanyName = rdrCompanyPortal.strCompanyName;

                // IsNull takes the column name as a string, so renaming a view column without
                // updating these strings fails at run time rather than at compile time.
                if (rdrCompanyPortal.IsNull("strAddress1"))
                {
                    rdrCompany.strAddress1 = "";
                }
                else
                {
                    rdrCompany.strAddress1 = rdrCompanyPortal.strAddress1;
                }

                if (rdrCompanyPortal.IsNull("strAddress2"))
                {
                    rdrCompany.strAddress2 = "";
                }
                else
                {
                    rdrCompany.strAddress2 = rdrCompanyPortal.strAddress2;
                }

                if (rdrCompanyPortal.IsNull("strAddress3"))
                {
                    rdrCompany.strAddress3 = "";
                }
                else
                {
                    rdrCompany.strAddress3 = rdrCompanyPortal.strAddress3;
                }

                if (rdrCompanyPortal.IsNull("strAddress4"))
                {
                    rdrCompany.strAddress4 = "";
                }
                else
                {
                    rdrCompany.strAddress4 = rdrCompanyPortal.strAddress4;
                }

                if (rdrCompanyPortal.IsNull("strPostcode"))
                {
                    rdrCompany.strPostcode = "";
                }
                else
                {
                    rdrCompany.strPostcode = rdrCompanyPortal.strPostcode;
                }

                if (rdrCompanyPortal.IsNull("strCountry"))
                {
                    rdrCompany.strCountry = "";
                }
                else
                {
                    rdrCompany.strCountry = rdrCompanyPortal.strCountry;
                }

                if (rdrCompanyPortal.IsNull("strPhoneNumber"))
                {
                    rdrCompany.strPhoneNumber = "";
                }
                else
                {
                    rdrCompany.strPhoneNumber = rdrCompanyPortal.strPhoneNumber;
                }

                if (rdrCompanyPortal.IsNull("strTaxRef"))
                {
                    rdrCompany.strTaxRef = "";
                }
                else
                {
                    rdrCompany.strTaxRef = rdrCompanyPortal.strTaxRef;
                }

                if (rdrCompanyPortal.IsNull("blnSERelief"))
                {
                    rdrCompany.blnSERelief = false;
                }
                else
                {
                    rdrCompany.blnSERelief = rdrCompanyPortal.blnSERelief;
                }

                if (rdrCompanyPortal.IsNull("blnForenamesOnPayslip"))
                {
                    rdrCompany.blnForenamesOnPayslip = false;
                }
                else
                {
                    rdrCompany.blnForenamesOnPayslip = rdrCompanyPortal.blnForenamesOnPayslip;
                }

                if (rdrCompanyPortal.IsNull("blnDisplayForenames"))
                {
                    rdrCompany.blnDisplayForenames = false;
                }
                else
                {
                    rdrCompany.blnDisplayForenames = rdrCompanyPortal.blnDisplayForenames;
                }

                // The portal row carries the district as text and the company row stores a key. A
                // null name gives key 0. A name with no matching district leaves lngFKTaxDistrict
                // untouched, so an update keeps its old district and a new row keeps its default.
                if (rdrCompanyPortal.IsNull("strTaxDistrict"))
                {
                    rdrCompany.lngFKTaxDistrict = 0;
                }
                else
                {
                    if (objTaxDistrict.GetTaxDistrictWherestrTaxDistrictEqualsRows(rdrCompanyPortal.strTaxDistrict, ref dtTaxDistrict))
                    {
                        // If several districts share the name, the first row returned wins.
                        dstTaxDistrict.tblTaxDistrictRow drTaxDistrict = (IXVENOR.Datasets.Standard.dstTaxDistrict.tblTaxDistrictRow)(dtTaxDistrict).Rows[0];
                        rdrCompany.lngFKTaxDistrict = drTaxDistrict.lngPKTaxDistrict;
                    }
                }

                if (rdrCompanyPortal.IsNull("strAccountOfficeRef"))
                {
                    rdrCompany.strAccountOfficeRef = "";
                }
                else
                {
                    rdrCompany.strAccountOfficeRef = rdrCompanyPortal.strAccountOfficeRef;
                }

                if (rdrCompanyPortal.IsNull("strAccountOffice"))
                {
                    rdrCompany.strAccountOffice = "";
                }
                else
                {
                    rdrCompany.strAccountOffice = rdrCompanyPortal.strAccountOffice;
                }


                if (rdrCompanyPortal.IsNull("strCoRegNo"))
                {
                    rdrCompany.strCoRegNo = "";
                }
                else
                {
                    rdrCompany.strCoRegNo = rdrCompanyPortal.strCoRegNo;
                }


                if (rdrCompanyPortal.IsNull("strVATNo"))
                {
                    rdrCompany.strVATNo = "";
                }
                else
                {
                    rdrCompany.strVATNo = rdrCompanyPortal.strVATNo;
                }


                if (rdrCompanyPortal.IsNull("strAccountNo"))
                {
                    rdrCompany.strAccountNo = "";
                }
                else
                {
                    rdrCompany.strAccountNo = rdrCompanyPortal.strAccountNo;
                }

                // Null dates become the shared default date constant rather than DateTime.MinValue
                // or DBNull, keeping the company column non-null.
                if (rdrCompanyPortal.IsNull("dtmDutyStart"))
                {
                    rdrCompany.dtmDutyStart = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rdrCompany.dtmDutyStart = rdrCompanyPortal.dtmDutyStart;
                }

                // Postponement counts default to 0 when absent, for example a null
                // lngWeeklyPostponement stores 0 on the company row.
                if (rdrCompanyPortal.IsNull("lngWeeklyPostponement"))
                {
                    rdrCompany.lngWeeklyPostponement = 0;
                }
                else
                {
                    rdrCompany.lngWeeklyPostponement = rdrCompanyPortal.lngWeeklyPostponement;
                }

                if (rdrCompanyPortal.IsNull("lngTwoWeeklyPostponement"))
                {
                    rdrCompany.lngTwoWeeklyPostponement = 0;
                }
                else
                {
                    rdrCompany.lngTwoWeeklyPostponement = rdrCompanyPortal.lngTwoWeeklyPostponement;
                }

                if (rdrCompanyPortal.IsNull("lngFourWeeklyPostponement"))
                {
                    rdrCompany.lngFourWeeklyPostponement = 0;
                }
                else
                {
                    rdrCompany.lngFourWeeklyPostponement = rdrCompanyPortal.lngFourWeeklyPostponement;
                }

                if (rdrCompanyPortal.IsNull("lngMonthlyPostponement"))
                {
                    rdrCompany.lngMonthlyPostponement = 0;
                }
                else
                {
                    rdrCompany.lngMonthlyPostponement = rdrCompanyPortal.lngMonthlyPostponement;
                }

                // Flags such as this one default to false when the portal column is null, so a
                // missing value never switches a setting on.
                if (rdrCompanyPortal.IsNull("blnAllowTalmevikToAssessWorkers"))
                {
                    rdrCompany.blnAllowTalmevikToAssessWorkers = false;
                }
                else
                {
                    rdrCompany.blnAllowTalmevikToAssessWorkers = rdrCompanyPortal.blnAllowTalmevikToAssessWorkers;
                }

                if (rdrCompanyPortal.IsNull("dtmThreeYearAnniversary"))
                {
                    rdrCompany.dtmThreeYearAnniversary = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rdrCompany.dtmThreeYearAnniversary = rdrCompanyPortal.dtmThreeYearAnniversary;
                }

                if (rdrCompanyPortal.IsNull("lngEmploymentAllowance"))
                {
                    rdrCompany.lngEmploymentAllowance = 0;
                }
                else
                {
                    rdrCompany.lngEmploymentAllowance = rdrCompanyPortal.lngEmploymentAllowance;
                }

                if (rdrCompanyPortal.IsNull("blnPostponeAssessonStaging"))
                {
                    rdrCompany.blnPostponeAssessonStaging = false;
                }
                else
                {
                    rdrCompany.blnPostponeAssessonStaging = rdrCompanyPortal.blnPostponeAssessonStaging;
                }

                if (rdrCompanyPortal.IsNull("blnPostponeNewEmployees"))
                {
                    rdrCompany.blnPostponeNewEmployees = false;
                }
                else
                {
                    rdrCompany.blnPostponeNewEmployees = rdrCompanyPortal.blnPostponeNewEmployees;
                }

                if (rdrCompanyPortal.IsNull("blnEnableEJPostponement"))
                {
                    rdrCompany.blnEnableEJPostponement = false;
                }
                else
                {
                    rdrCompany.blnEnableEJPostponement = rdrCompanyPortal.blnEnableEJPostponement;
                }

                if (rdrCompanyPortal.IsNull("blnEnableEJPostponement"))
                {
                    rdrCompany.blnEnableEJPostponement = false;
                }
                else
                {
                    rdrCompany.blnEnableEJPostponement = rdrCompanyPortal.blnEnableEJPostponement;
                }

                if (rdrCompanyPortal.IsNull("blnPRPalignedToTaxperiod"))
                {
                    rdrCompany.blnPRPalignedToTaxperiod = false;
                }
                else
                {
                    rdrCompany.blnPRPalignedToTaxperiod = rdrCompanyPortal.blnPRPalignedToTaxperiod;
                }

                if (rdrCompanyPortal.IsNull("blnProRataAgreement"))
                {
                    rdrCompany.blnProRataAgreement = false;
                }
                else
                {
                    rdrCompany.blnProRataAgreement = rdrCompanyPortal.blnProRataAgreement;
                }

                if (rdrCompanyPortal.IsNull("dtmDelayAssessmentDate"))
                {
                    rdrCompany.dtmDelayAssessmentDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rdrCompany.dtmDelayAssessmentDate = rdrCompanyPortal.dtmDelayAssessmentDate;
                }

                if (rdrCompanyPortal.IsNull("lngWeeklyPostponementNewEmp"))
                {
                    rdrCompany.lngWeeklyPostponementNewEmp = 0;
                }
                else
                {
                    rdrCompany.lngWeeklyPostponementNewEmp = rdrCompanyPortal.lngWeeklyPostponementNewEmp;
                }

                if (rdrCompanyPortal.IsNull("lngTwoWeeklyPostponementNewEmp"))
                {
                    rdrCompany.lngTwoWeeklyPostponementNewEmp = 0;
                }
                else
                {
                    rdrCompany.lngTwoWeeklyPostponementNewEmp = rdrCompanyPortal.lngTwoWeeklyPostponementNewEmp;
                }

                if (rdrCompanyPortal.IsNull("lngFourWeeklyPostponementNewEmp"))
                {
                    rdrCompany.lngFourWeeklyPostponementNewEmp = 0;
                }
                else
                {
                    rdrCompany.lngFourWeeklyPostponementNewEmp = rdrCompanyPortal.lngFourWeeklyPostponementNewEmp;
                }

                if (rdrCompanyPortal.IsNull("lngMonthlyPostponementNewEmp"))
                {
                    rdrCompany.lngMonthlyPostponementNewEmp = 0;
                }
                else
                {
                    rdrCompany.lngMonthlyPostponementNewEmp = rdrCompanyPortal.lngMonthlyPostponementNewEmp;
                }

                if (rdrCompanyPortal.IsNull("lngPostponeAllNewEmps"))
                {
                    rdrCompany.lngPostponeAllNewEmps = 0;
                }
                else
                {
                    rdrCompany.lngPostponeAllNewEmps = rdrCompanyPortal.lngPostponeAllNewEmps;
                }

                if (rdrCompanyPortal.IsNull("lngWeeklyPostponementEJ"))
                {
                    rdrCompany.lngWeeklyPostponementEJ = 0;
                }
                else
                {
                    rdrCompany.lngWeeklyPostponementEJ = rdrCompanyPortal.lngWeeklyPostponementEJ;
                }

                if (rdrCompanyPortal.IsNull("lngTwoWeeklyPostponementEJ"))
                {
                    rdrCompany.lngTwoWeeklyPostponementEJ = 0;
                }
                else
                {
                    rdrCompany.lngTwoWeeklyPostponementEJ = rdrCompanyPortal.lngTwoWeeklyPostponementEJ;
                }

                if (rdrCompanyPortal.IsNull("lngFourWeeklyPostponementEJ"))
                {
                    rdrCompany.lngFourWeeklyPostponementEJ = 0;
                }
                else
                {
                    rdrCompany.lngFourWeeklyPostponementEJ = rdrCompanyPortal.lngFourWeeklyPostponementEJ;
                }

                if (rdrCompanyPortal.IsNull("lngMonthlyPostponementEJ"))
                {
                    rdrCompany.lngMonthlyPostponementEJ = 0;
                }
                else
                {
                    rdrCompany.lngMonthlyPostponementEJ = rdrCompanyPortal.lngMonthlyPostponementEJ;
                }

                if (rdrCompanyPortal.IsNull("lngMonthlyPostponementEJ"))
                {
                    rdrCompany.lngMonthlyPostponementEJ = 0;
                }
                else
                {
                    rdrCompany.lngMonthlyPostponementEJ = rdrCompanyPortal.lngMonthlyPostponementEJ;
                }

                if (rdrCompanyPortal.IsNull("lngPostponeAllEJs"))
                {
                    rdrCompany.lngPostponeAllEJs = 0;
                }
                else
                {
                    rdrCompany.lngPostponeAllEJs = rdrCompanyPortal.lngPostponeAllEJs;
                }

                if (rdrCompanyPortal.IsNull("blnDefineOwnPostponementOnStaging"))
                {
                    rdrCompany.blnDefineOwnPostponementOnStaging = false;
                }
                else
                {
                    rdrCompany.blnDefineOwnPostponementOnStaging = rdrCompanyPortal.blnDefineOwnPostponementOnStaging;
                }

                if (rdrCompanyPortal.IsNull("blnWholeMonthPostponementOnNewEmp"))
                {
                    rdrCompany.blnWholeMonthPostponementOnNewEmp = false;
                }
                else
                {
                    rdrCompany.blnWholeMonthPostponementOnNewEmp = rdrCompanyPortal.blnWholeMonthPostponementOnNewEmp;
                }

                if (rdrCompanyPortal.IsNull("blnWholeMonthPostponementOnEJ"))
                {
                    rdrCompany.blnWholeMonthPostponementOnEJ = false;
                }
                else
                {
                    rdrCompany.blnWholeMonthPostponementOnEJ = rdrCompanyPortal.blnWholeMonthPostponementOnEJ;
                }

                if (rdrCompanyPortal.IsNull("lngWPKPortalCompany"))
                {
                    rdrCompany.lngWPKCompany = 0;
                }
                else
                {
                    rdrCompany.lngWPKCompany = (int)rdrCompanyPortal.lngWPKCompany;
                }

                if (rdrCompanyPortal.IsNull("blnClosed"))
                {
                    rdrCompany.blnClosed = false;
                }
                else
                {
                    rdrCompany.blnClosed = rdrCompanyPortal.blnClosed;
                }

                // A null portal status is stored as Sent, the same status the submit methods
                // write.
                if (rdrCompanyPortal.IsNull("lngenmPortalRowStatus"))
                {
                    rdrCompany.lngenmPortalRowStatus = (int)GalneRen.Portal.Enums.PortalRowStatus.Sent;
                }
                else
                {
                    rdrCompany.lngenmPortalRowStatus = rdrCompanyPortal.lngenmPortalRowStatus;
                }
            }
            catch (System.Data.SqlClient.SqlException SQLex)
            {
                blnreturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnreturn = false;
                throw ex;
            }

            return blnreturn;
        }

        /// <summary>
        /// Loads the local company by vlngPKCompany, writes the portal company key, the portal
        /// registration key and the Sent status, and saves with SaveRow. No connection or
        /// transaction is passed, so the save is not part of any caller's transaction. Returns
        /// false if the company is not found.
        /// </summary>
        public bool SetPortalCompanyAsSubmitted(int vlngPKCompany,
            long vlngWPKCompany,
            long vlngWFKPortalRegistration,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnreturn = true;

            //declare the required parameters to store the return values
            clsCompany objCompany = new clsCompany();
            dstCompany.tblCompanyDataTable dtCompany = new dstCompany.tblCompanyDataTable();
            dstCompany.tblCompanyRow drCompany;

            int intReturn = 0;

            try
            {
                //call the GetCompany method, which returns a single entity of company by its key and populate the record within our object

                if (objCompany.GetCompanyRow(vlngPKCompany, ref dtCompany))
                {
                    //we now have the record in memory,  now apply the new values from the Portal
                    drCompany = (IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow)dtCompany.Rows[0];

                    // The long key is narrowed to int. In C#'s default unchecked context, a value
                    // of 2147483648 would become -2147483648.
                    drCompany.lngWPKCompany = (int)vlngWPKCompany;
                    drCompany.lngWFKPortalRegistration = vlngWFKPortalRegistration;

                    drCompany.lngenmPortalRowStatus = (int)GalneRen.Portal.Enums.PortalRowStatus.Sent;

                    // SaveRow's flag becomes the method's result, and any messages it produces go
                    // into the caller's list.
                    blnreturn = objCompany.SaveRow(drCompany, ref intReturn, ref rlsBLLMessage);

                }
                else
                {
                    blnreturn = false;
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnreturn;
        }
        /// <summary>
        /// Saves one portal company row locally in a single transaction. A positive lngPKCompany
        /// means update that local company; otherwise a new row is built, given foreign keys,
        /// saved, and its related default rows are created. The work commits only when every step
        /// succeeds. Failures before the save add a Critical message and skip both the save and the
        /// commit.
        /// </summary>
        public bool SavePortalCompany(vwPortalCompanyRow vdrPortalCompany, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnreturn = true;

            // The DAL company object created here is not passed on; saving goes through
            // clsCompany.
            IXVENOR.clsDALCompany objDALCompany = new IXVENOR.clsDALCompany();

            //declare new company business logic layer context
            clsCompany objCompany = new clsCompany();
            clsConnection objConnection = new clsConnection();

            dstCompany.tblCompanyDataTable dtCompany = new dstCompany.tblCompanyDataTable();
            dstCompany.tblCompanyRow drCompany = (IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow)dtCompany.NewRow();

            // create a connection string
            string strConnect = "";

            //create a new transaction 
            System.Data.SqlClient.SqlTransaction tSQL = null;
            System.Data.SqlClient.SqlConnection cnnSQL = null;

            int intPKCompany = 0;
            int intLocalPKCompany = 0;

            bool blnIsNew = false;
            try
            {
                //open a new connection and create a new transaction
                objConnection.GetConnectionString(ref strConnect);
                // The connection string comes from clsConnection, so this method does not depend
                // on any connection the caller might hold.
                cnnSQL = new System.Data.SqlClient.SqlConnection(strConnect);
                System.Data.SqlClient.SqlCommand cmdSQL = cnnSQL.CreateCommand();

                cnnSQL.Open();
                // Every write below, including the related default rows, goes through this one
                // transaction via the ref parameters.
                tSQL = cnnSQL.BeginTransaction();
                cmdSQL.Transaction = tSQL;

                // A lngPKCompany of 0 or below is treated as "not yet local", which takes the
                // insert branch.
                if (vdrPortalCompany.lngPKCompany > 0)
                {
                    intLocalPKCompany = vdrPortalCompany.lngPKCompany;

                    if (objCompany.GetCompanyRow(intLocalPKCompany, ref dtCompany))
                    {
                        //we now have the record in memory,  now overwrite with the record from the Portal
                        drCompany = (IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow)dtCompany.Rows[0];

                        //check WPK Numbers for matches and block the save if they don't match.
                        if ((drCompany.lngWPKCompany != vdrPortalCompany.lngWPKCompany) && (drCompany.lngWPKCompany > 0))
                        {
                            // Reached only when the local company already has a positive portal
                            // key that differs from the incoming one. For example, local 15 with
                            // portal 15 transfers, local 0 with portal 15 transfers, and local 15
                            // with portal 20 is blocked here.
                            rlsBLLMessage.Add(new clsBLLMessage("Error: The Portal Company Keys do not match. ", clsEnum.enmMessageType.Critical));
                            blnreturn = false;
                        }
                        else
                        {
                            blnreturn = TransferPortalCompanyValuesToCompany(ref vdrPortalCompany, ref drCompany);
                        }
                    }
                    else
                    {
                        // The portal row names a local key that GetCompanyRow could not load, so
                        // nothing is overwritten.
                        rlsBLLMessage.Add(new clsBLLMessage("Error: The local company could not be found. ", clsEnum.enmMessageType.Critical));
                        blnreturn = false;
                    }
                }
                else
                {
                    // blnIsNew is what later triggers creation of the related default rows;
                    // updates skip that step.
                    blnIsNew = true;
                    drCompany = (IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow)dtCompany.NewRow();


                    blnreturn = TransferPortalCompanyValuesToCompany(ref vdrPortalCompany, ref drCompany);

                    // Transfer either returns true or throws, so the result of
                    // SetCompanyForeignKeys is what gates the save on the insert path.
                    blnreturn = objCompany.SetCompanyForeignKeys(ref drCompany);

                }

                if (blnreturn)
                {

                    // SaveRow runs inside the open transaction and writes the saved company's key
                    // into intPKCompany, which the related-table step then uses.
                    if (objCompany.SaveRow(drCompany, ref intPKCompany, ref rlsBLLMessage, ref cnnSQL, ref tSQL))
                    {

                        if (blnIsNew)
                        {
                            // The portal key is read back from the row after the transfer, so it
                            // is whatever the portal row supplied, or 0 if it was null.
                            blnreturn = SavePortalCompanyRelatedTables(intPKCompany, Convert.ToInt32(drCompany.lngWPKCompany), ref rlsBLLMessage, ref cnnSQL, ref tSQL);
                        }

                        if (blnreturn)
                        {
                            // Commit is reached only when the save succeeded and, for a new
                            // company, the related rows were also created. An update commits right
                            // after a successful save.
                            tSQL.Commit();
                        }
                    }
                    else
                    {
                        // A failed save is rolled back here; SaveRow's own messages explain the
                        // reason.
                        tSQL.Rollback();
                        blnreturn = false;
                    }
                }

                // On the key-mismatch and not-found paths the transaction is neither committed nor
                // rolled back explicitly. Closing and disposing the connection ends it without
                // committing, so none of its writes are kept.
                cnnSQL.Close();
            }
            catch (System.Data.SqlClient.SqlException SQLex)
            {
                // tSQL is still null if the exception came from building or opening the
                // connection, before BeginTransaction.
                if (tSQL != null)
                {
                    tSQL.Rollback();
                }
                blnreturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                if (tSQL != null)
                {
                    tSQL.Rollback();
                }
                blnreturn = false;
                throw ex;
            }
            finally
            {
                // Disposal runs on every path, including rethrown exceptions, so the connection is
                // released even when Close was not reached.
                if (cnnSQL != null)
                    cnnSQL.Dispose();
            }

            return blnreturn;
        }

        #region Portal Transfer

        /// <summary>
        /// Fills the caller's table with portal company rows the data access layer selects for the
        /// given row status.
        /// </summary>
        public bool GetPortalCompanyRowsPendingUpload(GalneRen.Portal.Enums.PortalRowStatus enmPortalRowStatus, ref vwPortalCompanyDataTable rdtPortalCompany)
        {
            bool blnReturn = true;

            IXVENOR.clsDALPortalCompany dalPortalCompany = new IXVENOR.clsDALPortalCompany();

            try
            {
                blnReturn = dalPortalCompany.SelectRowsPendingUpload(enmPortalRowStatus, ref rdtPortalCompany);
            }
            catch (System.Data.SqlClient.SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Same as the status query, narrowed to one local company key.
        /// </summary>
        public bool GetPortalCompanyRowsPendingUploadByCompany(GalneRen.Portal.Enums.PortalRowStatus enmPortalRowStatus, int vlngPKCompany, ref vwPortalCompanyDataTable rdtPortalCompany)
        {
            bool blnReturn = true;

            IXVENOR.clsDALPortalCompany dalPortalCompany = new IXVENOR.clsDALPortalCompany();

            try
            {
                blnReturn = dalPortalCompany.SelectRowsPendingUploadByCompany(enmPortalRowStatus, vlngPKCompany, ref rdtPortalCompany);
            }
            catch (System.Data.SqlClient.SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Despite sharing its name with the status overload, this calls SelectRowsByCompany and
        /// takes no status, so the rows are filtered by company only.
        /// </summary>
        public bool GetPortalCompanyRowsPendingUploadByCompany(int vlngPKCompany, ref vwPortalCompanyDataTable rdtPortalCompany)
        {
            bool blnReturn = true;

            IXVENOR.clsDALPortalCompany dalPortalCompany = new IXVENOR.clsDALPortalCompany();

            try
            {
                blnReturn = dalPortalCompany.SelectRowsByCompany(vlngPKCompany, ref rdtPortalCompany);
            }
            catch (System.Data.SqlClient.SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Status query narrowed to one section key, passed through unchanged as vlngFKSection.
        /// </summary>
        public bool GetPortalCompanyRowsPendingUploadBySection(
            GalneRen.Portal.Enums.PortalRowStatus enmPortalRowStatus,
            int vlngFKSection,
            ref vwPortalCompanyDataTable rdtPortalCompany
            )
        {
            bool blnReturn = true;

            IXVENOR.clsDALPortalCompany dalPortalCompany = new IXVENOR.clsDALPortalCompany();

            try
            {
                blnReturn = dalPortalCompany.SelectRowsPendingUploadBySection(enmPortalRowStatus, vlngFKSection, ref rdtPortalCompany);
            }
            catch (System.Data.SqlClient.SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Returns the filled table itself instead of a flag, so a caller sees an empty table when
        /// nothing matched. The bare throw statements rethrow with the original stack trace.
        /// </summary>
        public IXVENOR.Datasets.Extended.dstxPortalCompany.vwPortalCompanyDataTable GetPortalCompanyRowsPendingUploadWhereNotDoNothing()
        {
            bool blnReturn = true;

            IXVENOR.clsDALPortalCompany dalPortalCompany = new IXVENOR.clsDALPortalCompany();
            IXVENOR.Datasets.Extended.dstxPortalCompany.vwPortalCompanyDataTable dtPortalCompany = new IXVENOR.Datasets.Extended.dstxPortalCompany.vwPortalCompanyDataTable();

            try
            {
                blnReturn = dalPortalCompany.SelectRowsPendingUploadWhereNotDoNothing(ref dtPortalCompany);
            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnReturn = false;
                throw;
            }
            catch (Exception)
            {
                blnReturn = false;
                throw;
            }
            return dtPortalCompany;
        }

        #endregion



    }
}
