using Newtonsoft.Json;
using static IXVENOR.Datasets.Extended.dstxPortalP45;
using System;
using System.Collections.Generic;


namespace VALRAVAN.Classes.WebAPI.DTOs.Request
{
    /// <summary>
    /// Data transfer object representing a customer and their P45s
    /// </summary>
    [JsonObject(Title = "Customer")]
    public class CustomerP45sDto
    {
        /// <summary>
        /// The ID of the customer
        /// </summary>
        private string _strCustomerId;

        /// <summary>
        /// Set only by the constructor, from an argument that must be non-null and non-empty.
        /// </summary>
        public string CustomerId
        {
            get => _strCustomerId;
            set => _strCustomerId = value;
        }

        /// <summary>
        /// A list of containers containing P45s, an individual container holds a company ID and a list of p45s
        /// </summary>
        private List<CompanyP45Container> _lstCompanyP45s;

        /// <summary>
        /// The constructor always fills this with exactly one container, which holds every row of
        /// the supplied table.
        /// </summary>
        public List<CompanyP45Container> CompanyP45s
        {
            get => _lstCompanyP45s;
            set => _lstCompanyP45s = value;
        }

        /// <summary>
        /// Constructor which processes a customerId, a companyId and a Portal P45 datatable into this DTO
        /// </summary>
        /// <param name="strCustomerId">The customer Id sent by the Web API user</param>
        /// <param name="strCompanyId">The company Id sent by the Web API user</param>
        /// <param name="dtPortalP45DataTable">The Portal P45 datatable returned by the BLL based on customerId and companyId received</param>
        /// <exception cref="ArgumentNullException">Expection if any incoming parameters do not contain data</exception>
        public CustomerP45sDto(string strCustomerId, string strCompanyId, vwPortalP45DataTable dtPortalP45DataTable)
        {
            //Check all incomming params for data
            if (string.IsNullOrEmpty(strCustomerId) || string.IsNullOrEmpty(strCompanyId) || dtPortalP45DataTable == null ||
                dtPortalP45DataTable.Rows.Count == 0) throw new ArgumentNullException();

            //Create a list ofP45Dtos
            List<P45Dto> lstP45s = new List<P45Dto>();

            //Place each P45 row from the data table into the list of P45Dtos
            foreach (vwPortalP45Row drPortalP45Row in dtPortalP45DataTable.Rows)
            {
                //Create a new P45Dto based on the P45 row in the data table
                P45Dto dtoP45 = new P45Dto
                {
                    blnCumulativeTaxBasis = drPortalP45Row.blnCumulativeTaxBasis,
                    blnStudentLoan = drPortalP45Row.blnStudentLoan,
                    decTotalTaxInThisEmployment = drPortalP45Row.decTotalTaxInThisEmployment,
                    decTotalTaxToDate = drPortalP45Row.decTotalTaxToDate,
                    decTotalTaxablePayInThisEmployment = drPortalP45Row.decTotalTaxablePayInThisEmployment,
                    decTotalTaxablePayToDate = drPortalP45Row.decTotalTaxablePayToDate,
                    dtmCreated = drPortalP45Row.dtmCreated,
                    dtmDOB = drPortalP45Row.dtmDOB,
                    dtmDatePrinted = drPortalP45Row.dtmDatePrinted,
                    dtmLeaveDate = drPortalP45Row.dtmLeaveDate,
                    lngTaxWM = drPortalP45Row.lngTaxWM,
                    lngTaxYear = Convert.ToInt32("1819"),
                    lngWFKEmployee = drPortalP45Row.lngWFKEmployee,
                    lngWPKP45 = 0,
                    lngenmDatabaseOperation = default(GalneRen.Portal.Enums.DatabaseOperation),
                    lngenmGender = drPortalP45Row.lngenmGender,
                    lngenmPayFrequency = drPortalP45Row.lngenmPayFrequency,
                    strCompanyName = drPortalP45Row.strCompanyName,
                    strEmployeeAddress1 = drPortalP45Row.strEmployeeAddress1,
                    strEmployeeAddress2 = drPortalP45Row.strEmployeeAddress2,
                    strEmployeeAddress3 = drPortalP45Row.strEmployeeAddress3,
                    strEmployeeAddress4 = drPortalP45Row.strEmployeeAddress4,
                    strEmployeeId = drPortalP45Row.strEmployeeId,
                    strEmployeePostcode = drPortalP45Row.strEmployeePostcode,
                    strEmployerAddress1 = drPortalP45Row.strEmployerAddress1,
                    strEmployerAddress2 = drPortalP45Row.strEmployerAddress2,
                    strEmployerAddress3 = drPortalP45Row.strEmployerAddress3,
                    strEmployerAddress4 = drPortalP45Row.strEmployerAddress4,
                    strEmployerPostcode = drPortalP45Row.strEmployerPostcode,
                    strCompanyId = drPortalP45Row.strCompanyId,
                    strForenames = drPortalP45Row.strForenames,
                    strNINumber = drPortalP45Row.strNINumber,
                    strStaffNo = drPortalP45Row.strStaffNo,
                    strSurname = drPortalP45Row.strSurname,
                    strTaxCode = drPortalP45Row.strTaxCode,
                    strTaxDistrict = drPortalP45Row.strTaxDistrict,
                    strTaxRef = drPortalP45Row.strTaxRef,
                    strTitle = drPortalP45Row.strTitle,
                    strId = Guid.NewGuid().ToString()
                };

                //Add this dtoP45 to the list of P45s
                lstP45s.Add(dtoP45);
            }

            //Create a new container which will hold all P45s against a company ID
            CompanyP45Container companyP45 = new CompanyP45Container
            {
                //Assign P45s to the container
                P45s = lstP45s,

                //Assign the company Id to the container
                CompanyId = strCompanyId

            };

            //Assign container properties
            CustomerId = strCustomerId;
            // The result always holds a single company. The list shape lets the serialized output
            // carry several companies under one customer.
            CompanyP45s = new List<CompanyP45Container>
            {
                //Assign the container to a new list of containers
                companyP45
            };
        }



    }

    /// <summary>
    /// A container for returning P45s from Web API
    /// </summary>
    [JsonObject(Title = "Company")]
    public class CompanyP45Container
    {
        /// <summary>
        /// The company ID of the customer who owns these P45s
        /// </summary>
        private string _strCompanyId;

        /// <summary>
        /// Comes straight from the constructor's company argument, not from the rows. Rows from
        /// other companies would still land under this ID.
        /// </summary>
        public string CompanyId
        {
            get => _strCompanyId;
            set => _strCompanyId = value;
        }

        /// <summary>
        /// The list of P45s belonging to this customer
        /// </summary>
        private List<P45Dto> _lstP45s;

        /// <summary>
        /// Holds one entry per table row, in table order. Each entry gets a new GUID string ID, so
        /// the same row serialized twice gets different IDs.
        /// </summary>
        public List<P45Dto> P45s
        {
            get => _lstP45s;
            set => _lstP45s = value;
        }
    }
}
