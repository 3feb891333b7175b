/*
 * Declares an internal class that holds only a constant error text about lngFKUser not being set,
 * plus an empty internal constructor.
 */
using VALRAVAN.Classes.WebAPI.Models.DTOs;
using VALRAVAN.Classes.WebAPI.Responses;
using System.IO.Compression;
using System.Security.Cryptography;
using System.Web.UI;

namespace CyteFen
{
    internal class clsTransaction
    {
        private const string mstr_USER_NOT_SET = "lngFKUser is not set.";
        

        internal clsTransaction()
        {
        }
    }
}
