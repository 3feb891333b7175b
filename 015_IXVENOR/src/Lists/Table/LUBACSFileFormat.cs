/*
 * Holds one lookup record as a mutable object. Each private field is reached only through a
 * matching public get/set property, which stores and returns the value unchanged. The
 * parameterless constructor seeds every field with 0, false or an empty string. No member
 * validates input or depends on another, so properties may be set in any order.
 */
namespace IXVENOR.Lists.Table
{
    public class LUBACSFileFormat
    {



        //---------Table Keys----------
        int _lngPKLUBACSFileFormat;


        //---------Non-Work Fields----------
        int _lngSortOrder;
        bool _blnModifiable;
        string _strBACSFileFormat;


        //---------WORK Keys----------
        int _lngFKLUBACSFileFormatPreviousYear;




        //---------Properties Block----------
        public int lngPKLUBACSFileFormat
        {
            get
            {
                return _lngPKLUBACSFileFormat;
            }
            set
            {
                _lngPKLUBACSFileFormat = value;
            }
        }


        public int lngSortOrder
        {
            get
            {
                return _lngSortOrder;
            }
            set
            {
                _lngSortOrder = value;
            }
        }

        public bool blnModifiable
        {
            get
            {
                return _blnModifiable;
            }
            set
            {
                _blnModifiable = value;
            }
        }

        public string strBACSFileFormat
        {
            get
            {
                return _strBACSFileFormat;
            }
            set
            {
                _strBACSFileFormat = value;
            }
        }
        public int lngFKLUBACSFileFormatPreviousYear
        {
            get
            {
                return _lngFKLUBACSFileFormatPreviousYear;
            }
            set
            {
                _lngFKLUBACSFileFormatPreviousYear = value;
            }
        }



	    /// <summary>
	    /// Because the string starts as "" rather than null, a fresh instance's strBACSFileFormat
	    /// can be read and compared without a null check. A later set can still store null.
	    /// </summary>
	    public LUBACSFileFormat()
				{
                    _lngPKLUBACSFileFormat = 0;
                    _lngSortOrder = 0;
                    _blnModifiable = false;
                    _strBACSFileFormat = "";
                    _lngFKLUBACSFileFormatPreviousYear = 0;
        }
    }
}
