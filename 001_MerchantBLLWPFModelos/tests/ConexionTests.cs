using System.Data;
using MerchantBLLWPF.Modelos;
using MySqlConnector;
using Xunit;

// The read and the write connection point at two databases (App.config), so a row tells which one a statement reached.
public class ConexionTests
{
    static MySqlParameter[] None => new MySqlParameter[0];

    [Fact]
    public void SelectGoesToTheReadDatabaseAndEverythingElseToTheWriteDatabase()
    {
        var cn = new clsConexion();
        cn.EjecutaConsulta("DELETE FROM m_configuration WHERE name = 'conn_test'", None, CommandType.Text);
        int n = cn.EjecutaConsulta("INSERT INTO m_configuration (name, value) VALUES ('conn_test', @v)", new[] { new MySqlParameter("@v", "written") }, CommandType.Text);
        Assert.Equal(1, n);

        // "SELECT " reads the replica, which doesn't hold the row; a SELECT that starts otherwise reads the write database.
        Assert.Equal(0, cn.TraeDataTable("SELECT value FROM m_configuration WHERE name = 'conn_test'", None, CommandType.Text).Rows.Count);
        var written = cn.TraeDataTable("SELECT\nvalue FROM m_configuration WHERE name = 'conn_test'", None, CommandType.Text);
        Assert.Equal("written", written.Rows[0]["value"]);
    }

    [Fact]
    public void AFailedStatementReturnsZeroOrAnEmptyTableWithoutThrowing()
    {
        var cn = new clsConexion();
        Assert.Equal(0, cn.EjecutaConsulta("UPDATE no_such_table SET x = 1", None, CommandType.Text));
        Assert.Equal(0, cn.TraeDataTable("SELECT * FROM no_such_table", None, CommandType.Text).Rows.Count);
    }
}
