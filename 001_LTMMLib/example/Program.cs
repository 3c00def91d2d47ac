using System;
using System.IO;
using LTMMLib;

namespace ConvertExample
{
    /// <summary>
    /// Holds a convert object as IltmmConvert12 and calls it through that version and through the
    /// older IltmmConvert4 and IltmmConvert2, which reach the same object. The object writes each
    /// call to its log, which is printed at the end.
    /// </summary>
    public static class Program
    {
        public static void Main()
        {
            string logFile = Path.Combine(Path.GetTempPath(), "convert.log");
            IltmmConvert12 convert = new ltmmConvert();
            convert.OpenLogFile(logFile, 0);

            convert.StartConvert();
            convert.PauseConvert();
            convert.RunConvert();

            IltmmConvert4 convert4 = convert;
            convert4.StopConvert();

            IltmmConvert2 convert2 = convert;
            convert2.StartConvert();
            convert2.StopConvert();

            convert.CloseLogFile();
            Console.WriteLine("The convert object's log, of calls through IltmmConvert12, IltmmConvert4 and IltmmConvert2:");
            Console.Write(File.ReadAllText(logFile));
        }
    }
}
