/*
 * Holds one location as settable properties, either set by a caller after the empty constructor or
 * copied from a portal location view row. The copy constructor converts the company key to int and
 * maps the row's numeric status onto DatabaseOperation.
 */
namespace VALRAVAN.Classes.WebAPI.DTOs
{
	public class LocationDto
	{
        private int _lngWPKLocation;
        public int lngWPKLocation { get { return _lngWPKLocation; } set { _lngWPKLocation = value; } }
        private int _lngWFKCompany;
        public int lngWFKCompany { get { return _lngWFKCompany; } set { _lngWFKCompany = value; } }
        private string _strLocationName;
        public string strLocationName { get { return _strLocationName; } set { _strLocationName = value; } }
        private string _strId;
        public string strId { get { return _strId; } set { _strId = value; } }
        private string _strCompanyId;
        public string strCompanyId { get { return _strCompanyId; } set { _strCompanyId = value; } }
        private GalneRen.Portal.Enums.DatabaseOperation _lngenmDatabaseOperation;
        public GalneRen.Portal.Enums.DatabaseOperation lngenmDatabaseOperation { get { return _lngenmDatabaseOperation; } set { _lngenmDatabaseOperation = value; } }

		public LocationDto()
		{
		}
		public LocationDto(IXVENOR.Datasets.Extended.dstxPortalLocation.vwPortalLocationRow drPortalLocationRow)
		{
			lngWPKLocation = drPortalLocationRow.lngWPKLocation;
			lngWFKCompany = (int) drPortalLocationRow.lngWFKCompany;
			strLocationName = drPortalLocationRow.strLocationName;
			strId = drPortalLocationRow.strID;
			// Unlike strID on the line above, this row's company id column is spelled
			// strCompanyId.
			strCompanyId = drPortalLocationRow.strCompanyId;
			// This row's status column is lngenmPortalStatus; the cast to the enum is unchecked,
			// so undefined numbers pass through as they are.
			lngenmDatabaseOperation = (GalneRen.Portal.Enums.DatabaseOperation) drPortalLocationRow.lngenmPortalStatus;
		}
	}
}
