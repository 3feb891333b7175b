using VALRAVAN;
using VALRAVAN.Classes.WebAPI.DTOs;
using IXVENOR.Datasets.Extended;
using IXVENOR.Datasets.Standard;
using CyteFen.Abstract;
using CyteFen.Factory;
using GalneRen.Portal.Enums;
using System.Collections.Generic;
using System.Linq;

namespace CyteFen.Concrete
{
    /// <summary>
    /// Employee DTO Service
    /// </summary>
    public class EmployeeService : IEmployeeService
    {
        /// <summary>
        /// The i pay service
        /// </summary>
        private readonly IPayService _iPayService;
        /// <summary>
        /// The i BLL factory
        /// </summary>
        private readonly IBllFactory _iBllFactory;
        #region Constructor Injection
        /// <summary>
        /// Initializes a new instance of the <see cref="CyteFen.Concrete.EmployeeService" /> class.
        /// </summary>
        /// <param name="iBllFactory">The i BLL factory.</param>
        /// <param name="iPayService">The i pay service.</param>
        public EmployeeService(IBllFactory iBllFactory, IPayService iPayService)
        {
            _iBllFactory = iBllFactory;
            _iPayService = iPayService;
        }
        #endregion

        /// <summary>
        /// Builds all child objects of the employee DTO payload.
        /// </summary>
        /// <param name="lngPKEmployee">The LNG pk employee.</param>
        /// <param name="objEmployeeDto">The object employee dto.</param>
        public void BuildEmployeeDtoPayload(int lngPKEmployee, ref EmployeeDto objEmployeeDto)
        {
            BuildEmployeePensionFundDtoPayload(lngPKEmployee, ref objEmployeeDto);
        }

        /// <summary>
        /// Finds the employee.
        /// </summary>
        /// <param name="lngPKEmployee">The LNG pk employee.</param>
        /// <returns></returns>
        /// <exception cref="System.Collections.Generic.KeyNotFoundException">Employee not found</exception>
        public dstxPortalEmployee.vwPortalEmployeeRow FindEmployee(int lngPKEmployee)
        {
            IPortalEmployee objPortalEmployeeBLL =
                _iBllFactory.CreatePortalEmployee();
            
            dstxPortalEmployee.vwPortalEmployeeRow objPortalEmployeeRow =
                objPortalEmployeeBLL.GetPortalEmployeeRow(lngPKEmployee);

            if (objPortalEmployeeRow == null)
                throw new KeyNotFoundException("Employee not found");

            return objPortalEmployeeRow;
        }

        /// <summary>
        /// Builds the employee pension fund dto payload.
        /// </summary>
        /// <param name="lngFkEmployee">The LNG fk employee.</param>
        /// <param name="objEmployeeDto">The object employee dto.</param>
        public void BuildEmployeePensionFundDtoPayload(int lngFkEmployee, ref EmployeeDto objEmployeeDto)
        {
            IPortalEmployeePensionFund objPortalEmployeePensionFundBLL =
                _iBllFactory.CreatePortalEmployeePensionFund();
            
            dstxPortalEmployeePensionFund.vwPortalEmployeePensionFundDataTable objPortalEmployeePensionFundDataTable =
                objPortalEmployeePensionFundBLL.GetPortalEmployeePensionFundRowsPendingUploadByEmployeeWhereNotDoNothing(lngFkEmployee);

            if (objPortalEmployeePensionFundDataTable == null || !objPortalEmployeePensionFundDataTable.Any())
                return;

            foreach (dstxPortalEmployeePensionFund.vwPortalEmployeePensionFundRow drPortalEmployeePensionFundRow in objPortalEmployeePensionFundDataTable.Rows)
            {
                objEmployeeDto.AddEmployeePensionFund(drPortalEmployeePensionFundRow);
            }
        }
    }
}
