using System.Data;
using System.Data.SqlClient;
using Xunit;

namespace CSharpTests.SqlServer
{
    /// <summary>
    /// The SQL Server stand-in as the programs reach it, through Mono's System.Data.SqlClient.
    /// </summary>
    public class SqlServerTests
    {
        private static SqlConnection Open()
        {
            SqlConnection cnn = new SqlConnection(SqlServerHost.ConnectionString());
            cnn.Open();
            return cnn;
        }

        private static object Scalar(SqlConnection cnn, string strSQL, SqlTransaction trn = null)
        {
            using (SqlCommand cmd = new SqlCommand(strSQL, cnn, trn)) return cmd.ExecuteScalar();
        }

        [Fact]
        public void ParameterisedQueryMatchesStringsWithoutRegardToCase()
        {
            using (SqlConnection cnn = Open())
            {
                Scalar(cnn, "CREATE TABLE tblSqlCase (lngPK int IDENTITY(1,1) PRIMARY KEY, strName nvarchar(50))");
                Scalar(cnn, "INSERT INTO tblSqlCase (strName) VALUES ('Smith'); INSERT INTO tblSqlCase (strName) VALUES ('Jones')");
                using (SqlCommand cmd = new SqlCommand("SELECT lngPK FROM tblSqlCase WHERE strName = @strName", cnn))
                {
                    cmd.Parameters.AddWithValue("@strName", "SMITH");
                    Assert.Equal(1, cmd.ExecuteScalar());
                }
            }
        }

        [Fact]
        public void IdentityInsertIsReadBackWithScopeIdentity()
        {
            using (SqlConnection cnn = Open())
            {
                Scalar(cnn, "CREATE TABLE tblSqlIdentity (lngPK int IDENTITY(1,1) PRIMARY KEY, strName nvarchar(50))");
                Assert.Equal(1, Scalar(cnn, "INSERT INTO tblSqlIdentity (strName) VALUES ('a') SELECT CAST(SCOPE_IDENTITY() AS int)"));
                Assert.Equal(2, Scalar(cnn, "INSERT INTO tblSqlIdentity (strName) VALUES ('b') SELECT CAST(SCOPE_IDENTITY() AS int)"));
            }
        }

        [Fact]
        public void StoredProcedureReturnsOutputParameterAndReturnValue()
        {
            using (SqlConnection cnn = Open())
            {
                Scalar(cnn, "CREATE PROCEDURE spSqlDouble @lngIn int, @lngOut int OUTPUT AS SET @lngOut = @lngIn * 2 RETURN @lngIn + 1");
                using (SqlCommand cmd = new SqlCommand("spSqlDouble", cnn) { CommandType = CommandType.StoredProcedure })
                {
                    cmd.Parameters.AddWithValue("@lngIn", 21);
                    SqlParameter prmOut = cmd.Parameters.Add("@lngOut", SqlDbType.Int);
                    prmOut.Direction = ParameterDirection.Output;
                    SqlParameter prmReturn = cmd.Parameters.Add("@RETURN_VALUE", SqlDbType.Int);
                    prmReturn.Direction = ParameterDirection.ReturnValue;
                    cmd.ExecuteNonQuery();
                    Assert.Equal(42, prmOut.Value);
                    Assert.Equal(22, prmReturn.Value);
                }
            }
        }

        [Fact]
        public void RolledBackTransactionLeavesNoRow()
        {
            using (SqlConnection cnn = Open())
            {
                Scalar(cnn, "CREATE TABLE tblSqlRollback (lngPK int IDENTITY(1,1) PRIMARY KEY, strName nvarchar(50))");
                using (SqlTransaction trn = cnn.BeginTransaction())
                {
                    Scalar(cnn, "INSERT INTO tblSqlRollback (strName) VALUES ('gone')", trn);
                    Assert.Equal(1, Scalar(cnn, "SELECT COUNT(*) FROM tblSqlRollback", trn));
                    trn.Rollback();
                }
                Assert.Equal(0, Scalar(cnn, "SELECT COUNT(*) FROM tblSqlRollback"));
            }
        }

        [Fact]
        public void SecondConnectionInsertsWhileTheFirstConnectionsTransactionIsOpen()
        {
            using (SqlConnection cnn = Open())
            using (SqlConnection cnnSecond = Open())
            {
                Scalar(cnn, "CREATE TABLE tblSqlSecond (lngPK int IDENTITY(1,1) PRIMARY KEY, strName nvarchar(50))");
                using (SqlTransaction trn = cnn.BeginTransaction())
                {
                    Scalar(cnn, "INSERT INTO tblSqlSecond (strName) VALUES ('first')", trn);
                    Assert.Equal(2, Scalar(cnnSecond, "INSERT INTO tblSqlSecond (strName) VALUES ('second') SELECT CAST(SCOPE_IDENTITY() AS int)"));
                    trn.Commit();
                }
                Assert.Equal("first second", Scalar(cnnSecond, "SELECT MIN(strName) + ' ' + MAX(strName) FROM tblSqlSecond"));
            }
        }

        [Fact]
        public void MissingTableGivesError208()
        {
            using (SqlConnection cnn = Open())
                Assert.Equal(208, Assert.Throws<SqlException>(() => Scalar(cnn, "SELECT * FROM tblNoSuchTable")).Number);
        }
    }
}
