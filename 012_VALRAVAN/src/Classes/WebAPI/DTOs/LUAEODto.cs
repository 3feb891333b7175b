using System;

namespace VALRAVAN.Classes.WebAPI.DTOs
{
    /// <summary>
    /// A DTO to represent a LUAEO entity
    /// </summary>
    public class LUAEODto
    {

        /// <summary>
        /// Nothing is set on construction, so this stays 0 until assigned.
        /// </summary>
        private int _lngWPKLUAEO;
        /// <summary>
        /// PK
        /// </summary>
        public int lngWPKLUAEO
        {
            get => _lngWPKLUAEO;
            set => _lngWPKLUAEO = value;
        }

        private string _strDescription;
        /// <summary>
        /// The Description
        /// </summary>
        public string strDescription { get => _strDescription; set => _strDescription = value; }


        
        /// <summary>
        /// Kept as a plain int rather than an enum type, so any number is accepted without a range
        /// check.
        /// </summary>
        private int _lngenmAEO;
        /// <summary>
        /// The AEO type Enum
        /// </summary>
        public int lngenmAEO { get => _lngenmAEO; set => _lngenmAEO = value; }



        /// <summary>
        /// Leaves every field at its default: 0 for the ints and null for the description.
        /// </summary>
        public LUAEODto()
        {
            //Do nothing 
        }
    }
}
