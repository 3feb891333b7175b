using System;
using System.Collections.Generic;
using CSharpTests.SqlServer;
using GalneRen.Payroll.Enums;
using IXVENOR.Datasets.Standard;
using VALRAVAN;
using Xunit;

namespace CSharpTests.VALRAVAN
{
    /// <summary>
    /// Log-in on the payroll database and the password policy of the business layer's user class.
    /// </summary>
    [Collection("DataFiles Payroll.ini")]
    public class UserTests
    {
        [Fact]
        public void LogInFindsTheSavedUserByNameAndChecksTheEncryptedPassword()
        {
            dstUser.tblUserDataTable dtUser = new dstUser.tblUserDataTable();
            dstUser.tblUserRow drUser = dtUser.NewtblUserRow();
            List<clsBLLMessage> lsMessages = new List<clsBLLMessage>();
            int intPK = 0;
            clsUser objUser = new clsUser();

            SqlServerHost.WritePayrollIni();
            objUser.SetRowDefaults(ref drUser);
            drUser.strUserName = "Clerk" + Guid.NewGuid().ToString("N").Substring(0, 8);
            drUser.strPassword = clsUser.GetPasswordByEncryptionStatus("Secret1!", PasswordEncryption.Encrypted);
            drUser.lngenmPasswordStatus = (int)PasswordEncryption.Encrypted;
            Assert.True(objUser.InsertRow(drUser, ref intPK, ref lsMessages), string.Join("; ", lsMessages.ConvertAll(m => m.MessageDescription)));

            Assert.True(objUser.GetUserRowsByUsernameAndPassword(drUser.strUserName.ToUpper(), "Secret1!", ref dtUser));
            Assert.Equal(intPK, Assert.Single(dtUser).lngPKUser);
            Assert.False(objUser.GetUserRowsByUsernameAndPassword(drUser.strUserName, "secret1!", ref dtUser));
            Assert.False(objUser.GetUserRowsByUsernameAndPassword("nobody", "Secret1!", ref dtUser));
        }

        [Fact]
        public void EncryptedPasswordsAreStoredAsSaltedHashesAndCheckedAgainstThem()
        {
            string strStored = clsUser.GetPasswordByEncryptionStatus(" Secret1! ", PasswordEncryption.Encrypted);

            Assert.NotEqual("Secret1!", strStored);
            Assert.NotEqual(strStored, clsUser.GetPasswordByEncryptionStatus("Secret1!", PasswordEncryption.Encrypted));
            Assert.True(clsUser.IsPasswordValidByEncryptionStatus("Secret1!", strStored, PasswordEncryption.Encrypted));
            Assert.False(clsUser.IsPasswordValidByEncryptionStatus("secret1!", strStored, PasswordEncryption.Encrypted));
            Assert.False(clsUser.IsPasswordValidByEncryptionStatus("Secret1!", "Secret1!", PasswordEncryption.Encrypted));
        }

        [Fact]
        public void UnencryptedPasswordsCompareWithoutRegardToCase()
        {
            Assert.Equal("Secret1!", clsUser.GetPasswordByEncryptionStatus("Secret1!", PasswordEncryption.None));
            Assert.True(clsUser.IsPasswordValidByEncryptionStatus("SECRET1!", "secret1!", PasswordEncryption.None));
            Assert.False(clsUser.IsPasswordValidByEncryptionStatus("Secret2!", "Secret1!", PasswordEncryption.None));
            Assert.Throws<ArgumentNullException>(() => clsUser.IsPasswordValidByEncryptionStatus(null, "x", PasswordEncryption.None));
        }

        [Fact]
        public void TheStandardPolicyWantsLengthMixedCaseADigitAndASymbol()
        {
            Assert.True(clsUser.IsPasswordFollowingPasswordPolicy("Abcdef1!", PasswordPolicy.Enforced, 8));
            Assert.False(clsUser.IsPasswordFollowingPasswordPolicy("Abcde1!", PasswordPolicy.Enforced, 8));
            Assert.False(clsUser.IsPasswordFollowingPasswordPolicy("abcdef1!", PasswordPolicy.Enforced, 8));
            Assert.False(clsUser.IsPasswordFollowingPasswordPolicy("Abcdefg!", PasswordPolicy.Enforced, 8));
            Assert.False(clsUser.IsPasswordFollowingPasswordPolicy("Abcdefg1", PasswordPolicy.Enforced, 8));
            Assert.True(clsUser.IsPasswordFollowingPasswordPolicy("a", PasswordPolicy.None, 8));
        }

        [Fact]
        public void APasswordMustBeChangedOnlyWhenItIsOlderThanTheChosenFrequency()
        {
            Assert.True(clsUser.DoesPasswordRequireChanging(DateTime.Now.AddDays(-31), PasswordChangeFrequency.Every30Days));
            Assert.False(clsUser.DoesPasswordRequireChanging(DateTime.Now.AddDays(-29), PasswordChangeFrequency.Every30Days));
            Assert.False(clsUser.DoesPasswordRequireChanging(new DateTime(1800, 1, 1), PasswordChangeFrequency.Every30Days));
            Assert.False(clsUser.DoesPasswordRequireChanging(DateTime.Now.AddYears(-5), PasswordChangeFrequency.Never));
        }
    }
}
