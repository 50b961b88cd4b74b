// Stand-in for PdfPrintingNet (a printer is a device): prints nothing; copies each job (the PDF and its settings) into a spool folder and answers OK.
using System;
using System.IO;

namespace PdfPrintingNet
{
    public class PdfPrint
    {
        public enum Status { OK = 0, StatusOK = 0, Error = 1 }
        public enum ScaleTypes { None, ScaleToFit, FitToPrintableArea }

        public PdfPrint(string companyName, string licenseKey) { }
        public int Copies { get; set; } = 1;
        public bool Collate { get; set; }
        public bool IsLandscape { get; set; }
        public string Pages { get; set; }
        public ScaleTypes Scale { get; set; }
        public bool IsContentCentered { get; set; }
        public string PrinterName { get; set; }

        /// The folder the jobs go to: PRINT_SPOOL, else "spool" in the working folder.
        public static string SpoolFolder => Environment.GetEnvironmentVariable("PRINT_SPOOL") ?? Path.Combine(Environment.CurrentDirectory, "spool");

        public Status Print(string path)
        {
            Directory.CreateDirectory(SpoolFolder);
            string job = Path.Combine(SpoolFolder, DateTime.Now.ToString("yyyyMMddHHmmssfff") + "_" + Guid.NewGuid().ToString("N").Substring(0, 6));
            File.Copy(path, job + ".pdf");
            File.WriteAllText(job + ".txt", "file=" + path + "\nprinter=" + PrinterName + "\ncopies=" + Copies + "\npages=" + Pages + "\nlandscape=" + IsLandscape + "\nscale=" + Scale + "\n");
            return Status.OK;
        }
    }
}
