/*
 * Starts the control centre form, optionally after checking a username and password passed in the
 * first command-line argument. The lookup fills the shared user table gdtUser, and its first row
 * supplies the display name before the form opens. With no arguments the form opens without any
 * lookup, and any exception is shown through the message helper.
 */
using System;
using System.Windows.Forms;
using VALRAVAN;
using VALDEVEL.Message;
using IXVENOR.Datasets.Standard;

namespace AutoEnrolmentControlCentre
{
    static class Program
    {
        public static dstUser.tblUserDataTable gdtUser = new dstUser.tblUserDataTable();

        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        [STAThread]
       
        static void Main(string[] args)
        {
            bool blnRetVal = true;

            clsUser objUser = new clsUser();
            clsMessage gobjMessage = new clsMessage();

            try
            {
                Application.SetCompatibleTextRenderingDefault(false);
                if (args.Length > 0)
                {
                    // Each slash becomes a space before splitting, so "a/b,pw" gives the username
                    // "a b" and the password "pw".
                    args[0] = args[0].Replace("/", " ");
                    string[] arrTemp = args[0].Split(',');
                    // Only the text before the first comma and the text between the first and
                    // second commas are used; an argument with no comma makes arrTemp[1] throw,
                    // which ends in the catch below.
                    string strUserName = arrTemp[0];
                    string strPassword = arrTemp[1];
                    // 010 leaves the password field empty and writes the password to standard input.
                    if (strPassword.Length == 0) strPassword = Console.In.ReadLine();
                    blnRetVal = objUser.GetUserRowsByUsernameAndPassword(strUserName, strPassword, ref gdtUser);

                    if (blnRetVal == true)
                    {
                        clsGlobal.strCurrentUserDisplayName = gdtUser[0].strDisplayName;
                        Application.Run(new AutoEnrolmentControlCentre.frmGlobalAEControlCentre());
                    }
                    else
                    {
                        MessageBox.Show("Error reading Username and Password from the database." + strUserName);
                        Application.Exit();
                    }
                }
                else
                {
                    Application.Run(new AutoEnrolmentControlCentre.frmGlobalAEControlCentre());
                }
            }
            catch (Exception ex)
            {
                gobjMessage.DisplayExceptionError(ex);
            }
        }
    }
}
