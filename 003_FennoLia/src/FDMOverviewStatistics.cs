/*
 * Holds a set of dates, times, identifiers and a dump count as plain settable properties,
 * published to COM under a fixed GUID and ProgId. Because of ClassInterfaceType.None, COM clients
 * reach these members only through IFDMOverviewStatistics, the default interface.
 */
using System;
using System.Runtime.InteropServices;

namespace FennoLia
{
    [Guid("1F7FBD21-62B7-4FAA-9814-6E1A2345316D")]
    [ProgId("FennoLia.FDMOverviewStatistics")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IFDMOverviewStatistics))]
    [ComVisible(true)]
    public class FDMOverviewStatistics : IFDMOverviewStatistics
    {
        public string DateOldestTransaction { get; set; }
        public string DateMostRecentTransaction { get; set; }
        public string DateOldestErrorMessage { get; set; }
        public string DateMostRecentErrorMessage { get; set; }
        public int TotalDumpsPort3 { get; set; }
        public string DateRealTimeClock { get; set; }
        public string TimeRealTimeClock { get; set; }
        public string ProductionNumberLastConnectedCashRegister { get; set; }
        public string LatestVSCIdentificationNumber { get; set; }

        /// <summary>
        /// Starts every string as empty and the count at -1. A client reading a property that was
        /// never assigned therefore gets an empty string or -1, never null or 0.
        /// </summary>
        public FDMOverviewStatistics()
        {
            DateOldestTransaction = "";
            DateMostRecentTransaction = "";
            DateOldestErrorMessage = "";
            DateMostRecentErrorMessage = "";
            TotalDumpsPort3 = -1;
            DateRealTimeClock = "";
            TimeRealTimeClock = "";
            ProductionNumberLastConnectedCashRegister = "";
            LatestVSCIdentificationNumber = "";
        }
    }
}
