/*
 * Overview statistics reply 'O', 101 bytes. After the 10-byte header come the production number,
 * the oldest and latest transaction and error dates, the port 3 dump count, the clock's date and
 * time, and two 14-character identification numbers.
 */
using System;

namespace FennoLia.Messages
{
    [FdmMessage('O')]
    public class FdmOverviewStatisticsResponse : FdmResponse
    {
        [FdmField(11, FdmFieldFormat.Alphanumeric)]
        public string FDMUniqueProductionNumber;
        [FdmField(8, FdmFieldFormat.Date)]
        public DateTime DateOldestTransaction;
        [FdmField(8, FdmFieldFormat.Date)]
        public DateTime DateMostRecentTransaction;
        [FdmField(8, FdmFieldFormat.Date)]
        public DateTime DateOldestErrorMessage;
        [FdmField(8, FdmFieldFormat.Date)]
        public DateTime DateMostRecentErrorMessage;
        [FdmField(6, FdmFieldFormat.Numerical)]
        public int TotalDumpsPort3;
        [FdmField(8, FdmFieldFormat.Date)]
        public DateTime DateRealTimeClock;
        [FdmField(6, FdmFieldFormat.Time)]
        public TimeSpan TimeRealTimeClock;
        [FdmField(14, FdmFieldFormat.Alphanumeric)]
        public string ProductionNumberLastConnectedCashRegister;
        [FdmField(14, FdmFieldFormat.Alphanumeric)]
        public string LatestVSCIdentificationNumber;
    }
}
