/*
 * A COM-visible record, exposed through IFDMLoggedErrorMessage under a fixed ProgId and GUID, that
 * holds one logged error entry: its date and time as strings, its index, the total count, and
 * three integer error values.
 */
using System.Runtime.InteropServices;

namespace FennoLia
{
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IFDMLoggedErrorMessage))]
    [ProgId("FennoLia.FDMLoggedErrorMessage")]
    [ComVisible(true)]
    [Guid("D23DE259-4D21-4412-9DD7-40539A53AD86")]
    public class FDMLoggedErrorMessage : IFDMLoggedErrorMessage
    {
        public string DateOfLoggedError { get; set; }
        public string TimeOfLoggedError { get; set; }
        public int IndexOfLoggedError { get; set; }
        public int TotalNumberOfLoggedErrors { get; set; }
        public int LoggedError1 { get; set; }
        public int LoggedError2 { get; set; }
        public int LoggedError3 { get; set; }
        /// <summary>
        /// Starts every number at 0 and every string as empty rather than null.
        /// </summary>
        public FDMLoggedErrorMessage() {
            DateOfLoggedError = "";
            TimeOfLoggedError = "";
            IndexOfLoggedError = 0;
            TotalNumberOfLoggedErrors = 0;
            LoggedError1 = 0;
            LoggedError2 = 0;
            LoggedError3 = 0;
        }
    }
}
