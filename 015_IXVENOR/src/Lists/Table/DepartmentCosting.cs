/*
 * Holds one record of two Int32 identifiers with a Double share, an Int32 position and a
 * previous-year Int32, all as plain get/set properties with no checks. The constructor starts
 * every value at zero.
 */
using System;
using System.Data.SqlClient;

namespace IXVENOR.Lists.Table
{
    public class DepartmentCosting
    {
        // Private variables
        private Int32 _lngPKDepartmentCosting;
        private Int32 _lngFKEmployee;
        private Int32 _lngFKDepartment;
        /// <summary>
        /// Any Double is accepted, including negatives, values above 100 and NaN, and nothing here
        /// compares it with other DepartmentCosting objects, so objects with the same lngFKEmployee
        /// are not required to add up to any total.
        /// </summary>
        private Double _dblAllocationPercentage;
        private Int32 _lngDepartmentIndex;

        public Int32 lngPKDepartmentCosting
        {
            get { return _lngPKDepartmentCosting; }
            set { _lngPKDepartmentCosting = value; }
        }

        public Int32 lngFKEmployee
        {
            get { return _lngFKEmployee; }
            set { _lngFKEmployee = value; }
        }

        public Int32 lngFKDepartment
        {
            get { return _lngFKDepartment; }
            set { _lngFKDepartment = value; }
        }

        public Double dblAllocationPercentage
        {
            get { return _dblAllocationPercentage; }
            set { _dblAllocationPercentage = value; }
        }

        public Int32 lngDepartmentIndex
        {
            get { return _lngDepartmentIndex; }
            set { _lngDepartmentIndex = value; }
        }

        public Int32 lngFKDepartmentCostingPreviousYear { get; set; }

        /// <summary>
        /// Initializes a new instance of the DepartmentCosting class.
        /// </summary>
        public DepartmentCosting()
        {
            lngPKDepartmentCosting = 0;
            lngFKEmployee = 0;
            lngFKDepartment = 0;
            dblAllocationPercentage = 0.0;
            lngDepartmentIndex = 0;
            lngFKDepartmentCostingPreviousYear = 0;
        }
    }
}
