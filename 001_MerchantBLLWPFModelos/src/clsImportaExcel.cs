using System.Data;
using System.IO;
using ExcelDataReader;

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// Reads .xls and .xlsx files (the format is detected from the content).
    /// </summary>
    public class clsImportaExcel
    {
        /// <summary>
        /// Number of sheets in the workbook.
        /// </summary>
        public byte VerificaExcel(string archivo)
        {
            using (FileStream stream = File.Open(archivo, FileMode.Open, FileAccess.Read))
            using (IExcelDataReader reader = ExcelReaderFactory.CreateReader(stream))
            {
                return (byte)reader.ResultsCount;
            }
        }

        /// <summary>
        /// Sheet number hoja (1 is the first) as a table. Its first row gives the column names;
        /// every other row is a data row, with the cell values as Excel holds them (text, number,
        /// date, or DBNull when empty).
        /// </summary>
        public DataTable ExcelADatatable(string archivo, byte hoja)
        {
            using (FileStream stream = File.Open(archivo, FileMode.Open, FileAccess.Read))
            using (IExcelDataReader reader = ExcelReaderFactory.CreateReader(stream))
            {
                for (int i = 1; i < hoja; i++)
                    reader.NextResult();

                DataTable tabla = new DataTable(reader.Name);
                bool encabezado = true;
                while (reader.Read())
                {
                    if (encabezado)
                    {
                        for (int c = 0; c < reader.FieldCount; c++)
                        {
                            string nombre = reader.GetValue(c)?.ToString() ?? "";
                            // An empty or repeated heading gets the default name (Column1, ...).
                            tabla.Columns.Add(tabla.Columns.Contains(nombre) ? "" : nombre, typeof(object));
                        }
                        encabezado = false;
                        continue;
                    }

                    object[] valores = new object[reader.FieldCount];
                    reader.GetValues(valores);
                    tabla.Rows.Add(valores);
                }
                return tabla;
            }
        }
    }
}
