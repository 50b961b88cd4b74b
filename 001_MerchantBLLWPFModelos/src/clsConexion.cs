/*
 * Runs one SQL statement per call against MySQL, opening a new connection for that call and
 * closing it before returning. Each method picks its connection string from the statement text:
 * text starting with "SELECT " goes to a read connection string, and any other text goes to the
 * main one. The _MX variants follow the same rule with a second pair of strings. EjecutaConsulta
 * returns the affected row count, TraeDataTable loads one result set into a DataTable, and
 * TraeDataSet fills a DataSet with every result set. When the statement fails, each method writes
 * a text log under C:\MerchantExportCBT and returns 0 or the empty container instead of throwing.
 */
using System;
using System.Data;
using MySqlConnector;
using System.IO;
using System.Configuration;

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// No connection is kept between calls. The only state is the two connection strings read at
    /// construction, so one instance can serve any number of calls.
    /// </summary>
    public class clsConexion
    {
        /// <summary>
        /// Used by the non-MX methods for any statement whose text does not start with "SELECT ".
        /// </summary>
        private string conexion;
        /// <summary>
        /// Plays the same role as conexion, but for the _MX methods.
        /// </summary>
        private string conexionMX;

        public clsConexion()
        {
            // ConnectionStrings returns null for an unknown name, so a missing db_conn or
            // db_conn_mx entry makes the constructor throw NullReferenceException. The read
            // strings are not checked here; they are looked up on each call.
            conexion = ConfigurationManager.ConnectionStrings["db_conn"].ConnectionString;
            conexionMX = ConfigurationManager.ConnectionStrings["db_conn_mx"].ConnectionString;
        }
        

        /// <summary>
        /// Ejecuta una consulta de modificaciones o actualizaciones y retorna el numero de filas afectadas
        /// </summary>
        /// <param name="consulta">Consulta SQL</param>
        /// <param name="parametros">Parametros de la consulta que se estan enviando</param>
        /// <param name="tipo">Tipo de comando a ejecutar</param>
        /// <returns>Filas afectadas</returns>
        public int EjecutaConsulta(string consulta, MySqlParameter[] parametros, CommandType tipo)
        {
            // The prefix test needs the trailing space and no leading whitespace. "select id from
            // t" goes to db_conn_read. " SELECT ..." with a leading space, "SELECT\n...", or a
            // procedure name sent with CommandType.StoredProcedure all go to conexion.
            MySqlConnection cn = consulta.StartsWith("SELECT ", StringComparison.CurrentCultureIgnoreCase) ? new MySqlConnection(ConfigurationManager.ConnectionStrings["db_conn_read"].ConnectionString) : new MySqlConnection(conexion);
            // This stays 0 when the command fails, so the caller sees the same value as for a
            // statement that matched no rows.
            int rowsAffected = 0;

            try
            {
                cn.Open();
                MySqlCommand cmd = new MySqlCommand(consulta, cn);
                // A CommandTimeout of 0 means no time limit, so a long statement blocks the caller
                // until the server finishes.
                cmd.CommandTimeout = 0;
                cmd.CommandType = tipo;
                cmd.Parameters.AddRange(parametros);
                rowsAffected = cmd.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                // The log name uses only month, day, minute and second. A failure at month 3, day
                // 7, 14:05:09 writes errorlog_InsertUpdateData_3_7-5-9.txt, and File.CreateText
                // replaces any file already holding that name. The folder must already exist; an
                // error while writing the log leaves the method as an exception.
                StreamWriter log_file = File.CreateText(Path.Combine(@"C:\MerchantExportCBT", @"errorlog_InsertUpdateData_" + DateTime.Now.Month.ToString() + "_" + DateTime.Now.Day.ToString() + "-" + DateTime.Now.Minute.ToString() + "-" + DateTime.Now.Second.ToString() + ".txt"));
                log_file.WriteLine("Title: " + ex.Source);
                log_file.WriteLine("Message: " + ex.Message);
                log_file.WriteLine("StackTrace: " + ex.StackTrace);
                log_file.WriteLine("Date/Time: " + DateTime.Now.ToString());
                // Only the statement text is logged, not the parameter values.
                log_file.WriteLine("Query: " + consulta);
                log_file.WriteLine("================================================");
                log_file.Close();
            }
            finally
            {
                // Close and Dispose each have their own empty catch, so a cleanup error cannot
                // replace the result. This runs after success and failure alike.
                try { cn.Close(); } catch { }
                try { cn.Dispose(); } catch { }
            }

            // This is 0 after a failure, because the assignment inside the try was skipped.
            return rowsAffected;
        }

        /// <summary>
        /// Ejecuta una consulta tipo SELECT y retorna un DataTable de esa consulta
        /// </summary>
        /// <param name="consulta">Consulta SQL</param>
        /// <param name="parametros">Parametros de la consulta que se estan enviando</param>
        /// <param name="tipo">Tipo de comando a ejecutar</param>
        /// <returns>DataTable</returns>
        public DataTable TraeDataTable(string consulta, MySqlParameter[] parametros, CommandType tipo)
        {
            // Uses the same routing as EjecutaConsulta: only text beginning "SELECT " reads from
            // db_conn_read.
            MySqlConnection cn = consulta.StartsWith("SELECT ", StringComparison.CurrentCultureIgnoreCase) ? new MySqlConnection(ConfigurationManager.ConnectionStrings["db_conn_read"].ConnectionString) : new MySqlConnection(conexion);
            DataTable dt = new DataTable();

            try
            {
                cn.Open();
                MySqlCommand cmd = new MySqlCommand(consulta, cn);
                cmd.CommandTimeout = 0;
                cmd.CommandType = tipo;
                cmd.Parameters.AddRange(parametros);
                // DataTable.Load reads the first result set from the reader. The reader is closed
                // here, before the finally block closes the connection.
                MySqlDataReader dt_dr = cmd.ExecuteReader();
                dt.Load(dt_dr);
                dt_dr.Close();
            }
            catch (Exception ex)
            {
                // On failure, dt is returned with whatever rows Load added before the error, often
                // none. The log goes to an errorlog_GetDataTable_ file named by the same month,
                // day, minute and second pattern.
                StreamWriter log_file = File.CreateText(Path.Combine(@"C:\MerchantExportCBT", @"errorlog_GetDataTable_" + DateTime.Now.Month.ToString() + "_" + DateTime.Now.Day.ToString() + "-" + DateTime.Now.Minute.ToString() + "-" + DateTime.Now.Second.ToString() + ".txt"));
                log_file.WriteLine("Title: " + ex.Source);
                log_file.WriteLine("Message: " + ex.Message);
                log_file.WriteLine("StackTrace: " + ex.StackTrace);
                log_file.WriteLine("Date/Time: " + DateTime.Now.ToString());
                log_file.WriteLine("Query: " + consulta);
                log_file.WriteLine("================================================");
                log_file.Close();
            }
            finally
            {
                try { cn.Close(); } catch { }
                try { cn.Dispose(); } catch { }
            }

            return dt;
        }

        /// <summary>
        /// Ejecuta una consulta tipo SELECT y retorna un DataSet de esa consulta
        /// </summary>
        /// <param name="consulta">Consulta SQL</param>
        /// <param name="parametros">Parametros de la consulta que se estan enviando</param>
        /// <param name="tipo">Tipo de comando a ejecutar</param>
        /// <returns>DataSet</returns>
        public DataSet TraeDataSet(string consulta, MySqlParameter[] parametros, CommandType tipo)
        {
            // The DataSet path routes the same way as the two methods above.
            MySqlConnection cn = consulta.StartsWith("SELECT ", StringComparison.CurrentCultureIgnoreCase) ? new MySqlConnection(ConfigurationManager.ConnectionStrings["db_conn_read"].ConnectionString) : new MySqlConnection(conexion);
            DataSet ds = new DataSet();

            try
            {
                cn.Open();
                // The adapter uses a connection that is already open, so Fill leaves it open and
                // the finally block closes it.
                MySqlDataAdapter da = new MySqlDataAdapter(consulta, cn);
                da.SelectCommand.CommandTimeout = 0;
                da.SelectCommand.CommandText = consulta;
                da.SelectCommand.CommandType = tipo;
                da.SelectCommand.Parameters.AddRange(parametros);
                // Fill adds one DataTable per result set. A batch or procedure that returns two
                // SELECTs yields Tables[0] and Tables[1].
                da.Fill(ds);
            }
            catch (Exception ex)
            {
                // On failure, ds is returned with whatever tables Fill had added, and the error is
                // written to an errorlog_GetDataSet_ file.
                StreamWriter log_file = File.CreateText(Path.Combine(@"C:\MerchantExportCBT", @"errorlog_GetDataSet_" + DateTime.Now.Month.ToString() + "_" + DateTime.Now.Day.ToString() + "-" + DateTime.Now.Minute.ToString() + "-" + DateTime.Now.Second.ToString() + ".txt"));
                log_file.WriteLine("Title: " + ex.Source);
                log_file.WriteLine("Message: " + ex.Message);
                log_file.WriteLine("StackTrace: " + ex.StackTrace);
                log_file.WriteLine("Date/Time: " + DateTime.Now.ToString());
                log_file.WriteLine("Query: " + consulta);
                log_file.WriteLine("================================================");
                log_file.Close();
            }
            finally
            {
                try { cn.Close(); } catch { }
                try { cn.Dispose(); } catch { }
            }

            return ds;
        }

        /// <summary>
        /// Ejecuta una consulta de modificaciones o actualizaciones y retorna el numero de filas afectadas
        /// </summary>
        /// <param name="consulta">Consulta SQL</param>
        /// <param name="parametros">Parametros de la consulta que se estan enviando</param>
        /// <param name="tipo">Tipo de comando a ejecutar</param>
        /// <returns>Filas afectadas</returns>
        public int EjecutaConsulta_MX(string consulta, MySqlParameter[] parametros, CommandType tipo)
        {
            // The _MX methods mirror the three above. They use db_conn_read_mx for text starting
            // with "SELECT " and conexionMX otherwise.
            MySqlConnection cn = consulta.StartsWith("SELECT ", StringComparison.CurrentCultureIgnoreCase) ? new MySqlConnection(ConfigurationManager.ConnectionStrings["db_conn_read_mx"].ConnectionString) : new MySqlConnection(conexionMX);
            int rowsAffected = 0;

            try
            {
                cn.Open();
                MySqlCommand cmd = new MySqlCommand(consulta, cn);
                cmd.CommandTimeout = 0;
                cmd.CommandType = tipo;
                cmd.Parameters.AddRange(parametros);
                rowsAffected = cmd.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                // This shares the errorlog_InsertUpdateData_ name with EjecutaConsulta, so
                // failures in both within the same month, day, minute and second write one file.
                StreamWriter log_file = File.CreateText(Path.Combine(@"C:\MerchantExportCBT", @"errorlog_InsertUpdateData_" + DateTime.Now.Month.ToString() + "_" + DateTime.Now.Day.ToString() + "-" + DateTime.Now.Minute.ToString() + "-" + DateTime.Now.Second.ToString() + ".txt"));
                log_file.WriteLine("Title: " + ex.Source);
                log_file.WriteLine("Message: " + ex.Message);
                log_file.WriteLine("StackTrace: " + ex.StackTrace);
                log_file.WriteLine("Date/Time: " + DateTime.Now.ToString());
                log_file.WriteLine("Query: " + consulta);
                log_file.WriteLine("================================================");
                log_file.Close();
            }
            finally
            {
                try { cn.Close(); } catch { }
                try { cn.Dispose(); } catch { }
            }

            return rowsAffected;
        }

        /// <summary>
        /// Ejecuta una consulta tipo SELECT y retorna un DataTable de esa consulta
        /// </summary>
        /// <param name="consulta">Consulta SQL</param>
        /// <param name="parametros">Parametros de la consulta que se estan enviando</param>
        /// <param name="tipo">Tipo de comando a ejecutar</param>
        /// <returns>DataTable</returns>
        public DataTable TraeDataTable_MX(string consulta, MySqlParameter[] parametros, CommandType tipo)
        {
            // Only text beginning "SELECT " reads from db_conn_read_mx; everything else runs on
            // conexionMX.
            MySqlConnection cn = consulta.StartsWith("SELECT ", StringComparison.CurrentCultureIgnoreCase) ? new MySqlConnection(ConfigurationManager.ConnectionStrings["db_conn_read_mx"].ConnectionString) : new MySqlConnection(conexionMX);
            DataTable dt = new DataTable();

            try
            {
                cn.Open();
                MySqlCommand cmd = new MySqlCommand(consulta, cn);
                cmd.CommandTimeout = 0;
                cmd.CommandType = tipo;
                cmd.Parameters.AddRange(parametros);
                MySqlDataReader dt_dr = cmd.ExecuteReader();
                dt.Load(dt_dr);
                dt_dr.Close();
            }
            catch (Exception ex)
            {
                // As in TraeDataTable, a failure returns dt as loaded so far and logs under the
                // GetDataTable name.
                StreamWriter log_file = File.CreateText(Path.Combine(@"C:\MerchantExportCBT", @"errorlog_GetDataTable_" + DateTime.Now.Month.ToString() + "_" + DateTime.Now.Day.ToString() + "-" + DateTime.Now.Minute.ToString() + "-" + DateTime.Now.Second.ToString() + ".txt"));
                log_file.WriteLine("Title: " + ex.Source);
                log_file.WriteLine("Message: " + ex.Message);
                log_file.WriteLine("StackTrace: " + ex.StackTrace);
                log_file.WriteLine("Date/Time: " + DateTime.Now.ToString());
                log_file.WriteLine("Query: " + consulta);
                log_file.WriteLine("================================================");
                log_file.Close();
            }
            finally
            {
                try { cn.Close(); } catch { }
                try { cn.Dispose(); } catch { }
            }

            return dt;
        }

        /// <summary>
        /// Ejecuta una consulta tipo SELECT y retorna un DataSet de esa consulta
        /// </summary>
        /// <param name="consulta">Consulta SQL</param>
        /// <param name="parametros">Parametros de la consulta que se estan enviando</param>
        /// <param name="tipo">Tipo de comando a ejecutar</param>
        /// <returns>DataSet</returns>
        public DataSet TraeDataSet_MX(string consulta, MySqlParameter[] parametros, CommandType tipo)
        {
            MySqlConnection cn = consulta.StartsWith("SELECT ", StringComparison.CurrentCultureIgnoreCase) ? new MySqlConnection(ConfigurationManager.ConnectionStrings["db_conn_read_mx"].ConnectionString) : new MySqlConnection(conexionMX);
            DataSet ds = new DataSet();

            try
            {
                cn.Open();
                // The adapter is built on the opened MX connection and is left open by Fill until
                // the finally block.
                MySqlDataAdapter da = new MySqlDataAdapter(consulta, cn);
                da.SelectCommand.CommandTimeout = 0;
                da.SelectCommand.CommandText = consulta;
                da.SelectCommand.CommandType = tipo;
                da.SelectCommand.Parameters.AddRange(parametros);
                // Each result set becomes one table in ds, in the order the server returns them.
                da.Fill(ds);
            }
            catch (Exception ex)
            {
                StreamWriter log_file = File.CreateText(Path.Combine(@"C:\MerchantExportCBT", @"errorlog_GetDataSet_" + DateTime.Now.Month.ToString() + "_" + DateTime.Now.Day.ToString() + "-" + DateTime.Now.Minute.ToString() + "-" + DateTime.Now.Second.ToString() + ".txt"));
                log_file.WriteLine("Title: " + ex.Source);
                log_file.WriteLine("Message: " + ex.Message);
                log_file.WriteLine("StackTrace: " + ex.StackTrace);
                log_file.WriteLine("Date/Time: " + DateTime.Now.ToString());
                log_file.WriteLine("Query: " + consulta);
                log_file.WriteLine("================================================");
                log_file.Close();
            }
            finally
            {
                try { cn.Close(); } catch { }
                try { cn.Dispose(); } catch { }
            }

            // The DataSet has no tables when the command failed before Fill added any.
            return ds;
        }
    }
}
