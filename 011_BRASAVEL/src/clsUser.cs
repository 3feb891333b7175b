using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 User table.
    /// </summary>
    public class clsUser
    {
        /// <summary>
        /// The user name of the user whose key is vintPK; "" when there is none.
        /// </summary>
        public static string GetUserNamebyPKUser(int vintPK)
        {
            dstUser.tblUserDataTable dtUser = new dstUser.tblUserDataTable();

            if (new clsDALUser().SelectRow(vintPK, ref dtUser) && dtUser.Count > 0)
            {
                return dtUser[0].strUserName;
            }
            return "";
        }
    }
}
