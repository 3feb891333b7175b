/*
 * Holds the state of one date entry: its date, colour, selection and white-square flags, absence
 * type and an integer key, plus a public Position; it has no behaviour beyond storing what callers
 * set.
 */
using System;
using System.Drawing;
using GalneRen.Payroll.Enums;

namespace VALDEVEL
{
	public class clsSelectedDates
	{
		private Color mcolDateColor;
		/// <summary>
		/// No constructor sets Position, so it stays at (0, 0) until a caller assigns it.
		/// </summary>
		public Point Position = new Point(0, 0);

		public Color colDateColor
		{
			get => mcolDateColor;
			set => mcolDateColor = value;
		}

		private DateTime mdtmDate;

		public DateTime dtmDate
		{
			get => mdtmDate;
			set => mdtmDate = value;
		}

		private bool mblnSelected;

		public bool blnSelected
		{
			get => mblnSelected;
			set => mblnSelected = value;
		}

		private bool mblnWhiteSquare;

		public bool blnWhiteSquare
		{
			get => mblnWhiteSquare;
			set => mblnWhiteSquare = value;
		}


		private AbsenceType mlngenmAbsenceType;

		public AbsenceType lngenmAbsenceType
		{
			get => mlngenmAbsenceType;
			set => mlngenmAbsenceType = value;
		}

		private int mlngPK;

		public int lngPK
		{
			get => mlngPK;
			set => mlngPK = value;
		}

		public clsSelectedDates()
		{
		}

		/// <summary>
		/// lngenmAbsenceType and lngPK keep their defaults here: the enum's zero value and 0.
		/// </summary>
		public clsSelectedDates(DateTime vdtmDate, Color vcolDateColor, bool vblnSelected, bool vblnWhiteSquare)
		{
			dtmDate = vdtmDate;
			colDateColor = vcolDateColor;
			blnSelected = vblnSelected;
			blnWhiteSquare = vblnWhiteSquare;
		}

		/// <summary>
		/// Sets every property; only Position is left to the caller.
		/// </summary>
		public clsSelectedDates(DateTime vdtmDate, Color vcolDateColor, bool vblnSelected, bool vblnWhiteSquare,
			AbsenceType vlngenmAbsenceType, int vlngPK)
		{
			dtmDate = vdtmDate;
			colDateColor = vcolDateColor;
			blnSelected = vblnSelected;
			blnWhiteSquare = vblnWhiteSquare;
			lngenmAbsenceType = vlngenmAbsenceType;
			lngPK = vlngPK;
		}
	}
}
