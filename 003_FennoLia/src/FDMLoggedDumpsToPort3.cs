/*
 * A COM-visible record, registered under a fixed ProgId and GUID with IFDMLoggedDumpsToPort3 as
 * its default interface, that holds one logged dump to port 3 as plain values. Its dates and times
 * are strings, whereas FdmLoggedDumptsToPort3Response uses DateTime and TimeSpan fields.
 */
using System.Runtime.InteropServices;

namespace FennoLia
{
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IFDMLoggedDumpsToPort3))]
    [ProgId("FennoLia.FDMLoggedDumpsToPort3")]
    [ComVisible(true)]
    [Guid("869AEAD0-FAE6-484D-B920-E7027139C3E4")]
    public class FDMLoggedDumpsToPort3 : IFDMLoggedDumpsToPort3
    {
        public int IndexOfLoggedError { get; set; }
        public int TotalNumberOfDumpsToPort3 { get; set; }
        public string DateOfDumpToPort3 { get; set; }
        public string TimeOfDumpToPort3 { get; set; }
        public string StartDateOfDumpPeriod { get; set; }
        public string EndDateOfDumpPeriod { get; set; }

        /// <summary>
        /// Starts every number at 0 and every string as empty rather than null.
        /// </summary>
        public FDMLoggedDumpsToPort3()
        {
            IndexOfLoggedError = 0;
            TotalNumberOfDumpsToPort3 = 0;
            DateOfDumpToPort3 = "";
            TimeOfDumpToPort3 = "";
            StartDateOfDumpPeriod = "";
            EndDateOfDumpPeriod = "";
        }
    }
}
