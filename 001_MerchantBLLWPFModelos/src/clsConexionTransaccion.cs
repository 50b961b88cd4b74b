using MySqlConnector;
using System;
using System.IO;
using System.Configuration;
using System.Data;

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// This class holds one connection, transaction and command per instance. Call Inicia or
    /// Inicia_MX before any query, then Termina or Cancela to finish. Without Inicia, cmd is null
    /// and each query logs an error and throws.
    /// </summary>
    public class clsConexionTransaccion
    {
        private string conexion;
        private string conexionMX;
        private MySqlConnection cn;
        private MySqlTransaction tra;
        private MySqlCommand cmd;

        /// <summary>
        /// Permite la conexion como trasaccion y poder hacer commit o rollback
        /// </summary>
        public clsConexionTransaccion()
        {
            // A missing db_conn or db_conn_mx entry throws here at construction.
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
            int rowsAffected = 0;

            try
            {
                this.cmd.CommandText = consulta;
                // The command is reused across calls, so earlier parameters must be cleared before
                // adding new ones.
                this.cmd.Parameters.Clear();
                this.cmd.CommandType = tipo;
                this.cmd.Parameters.AddRange(parametros);
                rowsAffected = this.cmd.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                // On failure it writes a log file and then rethrows the exception to the caller.
                // The name uses month, day, minute and second, so a log from
                // the same second, or the same minute and second an hour later, overwrites an
                // earlier one.
                StreamWriter log_file = File.CreateText(Path.Combine(@"C:\MerchantExportCBT", @"errorlog_InsertUpdateData_" + DateTime.Now.Month.ToString() + "_" + DateTime.Now.Day.ToString() + "-" + DateTime.Now.Minute.ToString() + "-" + DateTime.Now.Second.ToString() + ".txt"));
                log_file.WriteLine("Title: " + ex.Source);
                log_file.WriteLine("Message: " + ex.Message);
                log_file.WriteLine("StackTrace: " + ex.StackTrace);
                log_file.WriteLine("Date/Time: " + DateTime.Now.ToString());
                log_file.WriteLine("Query: " + consulta);
                log_file.WriteLine("================================================");
                log_file.Close();
                throw;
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
        public DataTable TraeDataTable(string consulta, MySqlParameter[] parametros, CommandType tipo)
        {
            DataTable dt = new DataTable();

            try
            {
                this.cmd.CommandText = consulta;
                this.cmd.Parameters.Clear();
                this.cmd.CommandType = tipo;
                this.cmd.Parameters.AddRange(parametros);
                // The reader must be closed before the shared command runs again on this
                // connection.
                MySqlDataReader dt_dr = cmd.ExecuteReader();
                dt.Load(dt_dr);
                dt_dr.Close();
            }
            catch (Exception ex)
            {
                // On failure this writes a log file and then rethrows the exception.
                StreamWriter log_file = File.CreateText(Path.Combine(@"C:\MerchantExportCBT", @"errorlog_GetDataTable_" + DateTime.Now.Month.ToString() + "_" + DateTime.Now.Day.ToString() + "-" + DateTime.Now.Minute.ToString() + "-" + DateTime.Now.Second.ToString()  + ".txt"));
                log_file.WriteLine("Title: " + ex.Source);
                log_file.WriteLine("Message: " + ex.Message);
                log_file.WriteLine("StackTrace: " + ex.StackTrace);
                log_file.WriteLine("Date/Time: " + DateTime.Now.ToString());
                log_file.WriteLine("Query: " + consulta);
                log_file.WriteLine("================================================");
                log_file.Close();
                throw;
            }

            return dt;
        }

        /// <summary>
        /// Inicia la transaccion
        /// </summary>
        public void Inicia()
        {
            // Opens a connection on db_conn and starts a transaction. Every later command on this
            // instance joins it. CommandTimeout 0 means no time limit.
            this.cn = new MySqlConnection(conexion);
            this.cn.Open();
            this.tra = this.cn.BeginTransaction();
            this.cmd = new MySqlCommand(string.Empty, this.cn, this.tra);
            this.cmd.CommandTimeout = 0;
        }

        /// <summary>
        /// Confirma todos los cambios que se hayan realizado con esta transaccion
        /// </summary>
        public void Termina()
        {
            // Commits and closes. If Commit throws, the connection stays open; use Cancela then.
            this.tra.Commit();
            this.cn.Close();
        }

        /// <summary>
        /// Cancela todos los cambios que se hayan relizado con la transaccion
        /// </summary>
        public void Cancela()
        {
            // Each step is guarded on its own so a failed rollback still lets the close run.
            try { this.tra.Rollback(); } catch { }
            try { this.cn.Close(); } catch { }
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
            int rowsAffected = 0;

            try
            {
                this.cmd.CommandText = consulta;
                this.cmd.Parameters.Clear();
                this.cmd.CommandType = tipo;
                this.cmd.Parameters.AddRange(parametros);
                rowsAffected = this.cmd.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                StreamWriter log_file = File.CreateText(Path.Combine(@"C:\MerchantExportCBT", @"errorlog_InsertUpdateData_" + DateTime.Now.Month.ToString() + "_" + DateTime.Now.Day.ToString() + "-" + DateTime.Now.Minute.ToString() + "-" + DateTime.Now.Second.ToString() + ".txt"));
                log_file.WriteLine("Title: " + ex.Source);
                log_file.WriteLine("Message: " + ex.Message);
                log_file.WriteLine("StackTrace: " + ex.StackTrace);
                log_file.WriteLine("Date/Time: " + DateTime.Now.ToString());
                log_file.WriteLine("Query: " + consulta);
                log_file.WriteLine("================================================");
                log_file.Close();
                throw;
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
            DataTable dt = new DataTable();

            try
            {
                this.cmd.CommandText = consulta;
                this.cmd.Parameters.Clear();
                this.cmd.CommandType = tipo;
                this.cmd.Parameters.AddRange(parametros);
                MySqlDataReader dt_dr = cmd.ExecuteReader();
                dt.Load(dt_dr);
                dt_dr.Close();
            }
            catch (Exception ex)
            {
                StreamWriter log_file = File.CreateText(Path.Combine(@"C:\MerchantExportCBT", @"errorlog_GetDataTable_" + DateTime.Now.Month.ToString() + "_" + DateTime.Now.Day.ToString() + "-" + DateTime.Now.Minute.ToString() + "-" + DateTime.Now.Second.ToString() + ".txt"));
                log_file.WriteLine("Title: " + ex.Source);
                log_file.WriteLine("Message: " + ex.Message);
                log_file.WriteLine("StackTrace: " + ex.StackTrace);
                log_file.WriteLine("Date/Time: " + DateTime.Now.ToString());
                log_file.WriteLine("Query: " + consulta);
                log_file.WriteLine("================================================");
                log_file.Close();
                throw;
            }

            return dt;
        }

        /// <summary>
        /// Inicia la transaccion
        /// </summary>
        public void Inicia_MX()
        {
            // This variant uses the db_conn_mx connection string.
            this.cn = new MySqlConnection(conexionMX);
            this.cn.Open();
            this.tra = this.cn.BeginTransaction();
            this.cmd = new MySqlCommand(string.Empty, this.cn, this.tra);
            this.cmd.CommandTimeout = 0;
        }

        /// <summary>
        /// Confirma todos los cambios que se hayan realizado con esta transaccion
        /// </summary>
        public void Termina_MX()
        {
            this.tra.Commit();
            this.cn.Close();
        }

        /// <summary>
        /// Cancela todos los cambios que se hayan relizado con la transaccion
        /// </summary>
        public void Cancela_MX()
        {
            try { this.tra.Rollback(); } catch { }
            try { this.cn.Close(); } catch { }
        }
    }
}
