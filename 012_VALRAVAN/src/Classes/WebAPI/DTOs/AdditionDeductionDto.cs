/*
 * Carries one addition/deduction definition as settable properties. A caller either sets them
 * after the empty constructor or copies every column from a portal view row. The copy constructor
 * is the only logic: it converts the company key to int and maps the row's numeric status onto a
 * DatabaseOperation value.
 */
namespace VALRAVAN.Classes.WebAPI.DTOs
{
	public class AdditionDeductionDto
	{
		private int _lngWPKAdditionDeduction;
		public int lngWPKAdditionDeduction {
			get { return _lngWPKAdditionDeduction; }
			set { _lngWPKAdditionDeduction = value; }
		}
		private int _lngWFKCompany;
		public int lngWFKCompany {
			get { return _lngWFKCompany; }
			set { _lngWFKCompany = value; }
		}
		private string _strDescription;
		public string strDescription {
			get { return _strDescription; }
			set { _strDescription = value; }
		}
		private bool _blnAddition;
		public bool blnAddition {
			get { return _blnAddition; }
			set { _blnAddition = value; }
		}
		private decimal _decMultiplier;
		public decimal decMultiplier {
			get { return _decMultiplier; }
			set { _decMultiplier = value; }
		}
		private decimal _decOptionalRate;
		public decimal decOptionalRate {
			get { return _decOptionalRate; }
			set { _decOptionalRate = value; }
		}
		private int _lngenmPaymentType;
		public int lngenmPaymentType {
			get { return _lngenmPaymentType; }
			set { _lngenmPaymentType = value; }
		}
		private string _strId;
		public string strId {
			get { return _strId; }
			set { _strId = value; }
		}
		private string _strCompanyId;
		public string strCompanyId {
			get { return _strCompanyId; }
			set { _strCompanyId = value; }
		}
		private GalneRen.Portal.Enums.DatabaseOperation _lngenmDatabaseOperation;
		public GalneRen.Portal.Enums.DatabaseOperation lngenmDatabaseOperation {
			get { return _lngenmDatabaseOperation; }
			set { _lngenmDatabaseOperation = value; }
		}

		/// <summary>
		/// Leaves every backing field at its default (0, false, null strings, the enum's zero
		/// value), so callers set properties afterwards.
		/// </summary>
		public AdditionDeductionDto()
		{
		}

		public AdditionDeductionDto(IXVENOR.Datasets.Extended.dstxPortalAdditionDeduction.vwPortalAdditionDeductionRow drPortalAdditionDeductionRow)
		{
			lngWPKAdditionDeduction = drPortalAdditionDeductionRow.lngWPKAdditionDeduction;
			lngWFKCompany = (int) drPortalAdditionDeductionRow.lngWFKCompany;
			strDescription = drPortalAdditionDeductionRow.strDescription;
			blnAddition = drPortalAdditionDeductionRow.blnAddition;
			decMultiplier = drPortalAdditionDeductionRow.decMultiplier;
			decOptionalRate = drPortalAdditionDeductionRow.decOptionalRate;
			lngenmPaymentType = drPortalAdditionDeductionRow.lngenmPaymentType;
			// The row's columns strID and strCompanyID differ in casing from the DTO's strId and
			// strCompanyId, so a rename on the row side must keep the row's spelling here.
			strId = drPortalAdditionDeductionRow.strID;
			strCompanyId = drPortalAdditionDeductionRow.strCompanyID;
			// The cast maps by number only: a status with no matching DatabaseOperation member
			// still yields an enum holding that number, unchecked.
			lngenmDatabaseOperation = (GalneRen.Portal.Enums.DatabaseOperation) drPortalAdditionDeductionRow.lngenmPortalRowStatus;
		}
	}
}
