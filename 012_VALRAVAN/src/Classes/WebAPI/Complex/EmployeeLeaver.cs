/*
 * Pairs an employee key with a leave date, with no checks; an unset dtmLeaveDate stays at
 * DateTime.MinValue.
 */
using System;

namespace VALRAVAN.Classes.WebAPI.Complex
{
    public class EmployeeLeaver
    {
        private int _lngWPKEmployee;
        private DateTime _dtmLeaveDate;
        public int lngWPKEmployee { get => _lngWPKEmployee; set => _lngWPKEmployee = value; }
        public DateTime dtmLeaveDate { get => _dtmLeaveDate; set => _dtmLeaveDate = value; }
    }
}
