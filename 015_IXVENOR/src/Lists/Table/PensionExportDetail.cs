/*
 * Holds one detail row of a pension export layout as a mutable object. It keeps keys to the parent
 * export, field and group, plus a column name, default value, format string, row order and row
 * type. Each private field sits behind a pass-through property, and the constructor gives ints 0
 * and strings "". No member sorts by lngRowOrder or applies strFormat or strDefaultValue; they are
 * only stored and returned.
 */
using System;

namespace IXVENOR.Lists.Table
{
    public class PensionExportDetail
    {


    //---------Table Keys----------
        int _lngPKPensionExportDetail;

        //---------Foreign Keys----------
        int _lngFKPensionExport;
        int _lngFKPensionExportField;

        //---------Non-Work Fields----------
	    String _strColumnName;
	    /// <summary>
	    /// String here is System.String, the same type as the string used by the properties below.
	    /// It resolves through the using System directive at the top.
	    /// </summary>
	    String _strDefaultValue;
	    /// <summary>
	    /// _lngRowOrder is an int with no uniqueness check, so two rows may share an order value,
	    /// and nothing here decides how such ties fall.
	    /// </summary>
	    int _lngRowOrder;
	    /// <summary>
	    /// _lngRowTypeEnum is held as an int, not an enum type, so any number is accepted.
	    /// </summary>
	    int _lngRowTypeEnum;

        //---------WORK Keys----------
        int _lngFKPensionExportGroup;
        string _strFormat;
        int _lngFKPensionExportDetailPreviousYear;




        //---------Properties Block----------
        public int lngPKPensionExportDetail
        {
            get
            {
                return _lngPKPensionExportDetail;
            }
            set
            {
                _lngPKPensionExportDetail = value;
            }
        }

        public int lngFKPensionExport
        {
            get
            {
                return _lngFKPensionExport;
            }
            set
            {
                _lngFKPensionExport = value;
            }
        }
    
        public int lngFKPensionExportField
        {
            get
            {
                return _lngFKPensionExportField;
            }
            set
            {
                _lngFKPensionExportField = value;
            }
        }
            public string strColumnName
        {
            get
            {
                return _strColumnName;
            }
            set
            {
                _strColumnName = value;
            }
        }

            public string strDefaultValue
        {
            get
            {
                return _strDefaultValue;
            }
            set
            {
                _strDefaultValue = value;
            }
        }

            public int lngRowOrder
        {
            get
            {
                return _lngRowOrder;
            }
            set
            {
                _lngRowOrder = value;
            }
        }

            public int lngRowTypeEnum
        {
            get
            {
                return _lngRowTypeEnum;
            }
            set
            {
                _lngRowTypeEnum = value;
            }
        }

    
        public int lngFKPensionExportGroup
        {
            get
            {
                return _lngFKPensionExportGroup;
            }
            set
            {
                _lngFKPensionExportGroup = value;
            }
        }

        public string strFormat
        {
            get
            {
                return _strFormat;
            }
            set
            {
                _strFormat = value;
            }
        }

        public int lngFKPensionExportDetailPreviousYear
        {
            get
            {
                return _lngFKPensionExportDetailPreviousYear;
            }
            set
            {
                _lngFKPensionExportDetailPreviousYear = value;
            }
        }

     

	    /// <summary>
	    /// With every string starting at "", a new detail has an empty column name, default value
	    /// and format until the caller sets them.
	    /// </summary>
	    public PensionExportDetail()
				{
					_lngPKPensionExportDetail = 0;
					_lngFKPensionExport = 0;
					_lngFKPensionExportField = 0;
					_strColumnName = "";
					_strDefaultValue = "";
					_lngRowOrder = 0;
					_lngRowTypeEnum = 0;
					_lngFKPensionExportGroup = 0;
					_strFormat = "";
					_lngFKPensionExportDetailPreviousYear = 0;
        }
    }
}
