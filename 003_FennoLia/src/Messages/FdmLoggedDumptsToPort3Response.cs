/*
 * Reply 'D', 63 bytes: the header, the production number, the index and the total as 6-digit
 * numbers, then the dump date and time and the period's start and end dates.
 */
using System;

namespace FennoLia.Messages
{
    [FdmMessage('D')]
    public class FdmLoggedDumptsToPort3Response : FdmResponse
    {
        [FdmField(11, FdmFieldFormat.Alphanumeric)]
        public string FDMUniqueProductionNumber;
        [FdmField(6, FdmFieldFormat.Numerical)]
        public int IndexOfLoggedError;
        [FdmField(6, FdmFieldFormat.Numerical)]
        public int TotalNumberOfDumpsToPort3;
        [FdmField(8, FdmFieldFormat.Date)]
        public DateTime DateOfDumpToPort3;
        [FdmField(6, FdmFieldFormat.Time)]
        public TimeSpan TimeOfDumpToPort3;
        [FdmField(8, FdmFieldFormat.Date)]
        public DateTime StartDateOfDumpPeriod;
        [FdmField(8, FdmFieldFormat.Date)]
        public DateTime EndDateOfDumpPeriod;
    }
}
