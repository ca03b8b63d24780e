/*
 * Declares the 'E' response: a production number, the date and time of a logged error, its index,
 * the total number of logged errors, and three numeric error fields one to three characters wide.
 */
using System;
using FennoLia;

namespace FennoLia.Messages
{
    [FdmMessage('E')]
    public class FdmLoggedErrorMessagesResponse : FdmResponse
    {


        [FdmField(11, FdmFieldFormat.Alphanumeric)]
        public string FDMUniqueProductionNumber;

        [FdmField(8, FdmFieldFormat.Date)]
        public DateTime DateOfLoggedError;

        [FdmField(6, FdmFieldFormat.Time)]
        public TimeSpan TimeOfLoggedError;

        [FdmField(6, FdmFieldFormat.Numerical)]
        public int IndexOfLoggedError;

        [FdmField(6, FdmFieldFormat.Numerical)]
        public int TotalNumberOfLoggedErrors;

        [FdmField(1, FdmFieldFormat.Numerical)]
        public int LoggedError1;

        [FdmField(2, FdmFieldFormat.Numerical)]
        public int LoggedError2;

        [FdmField(3, FdmFieldFormat.Numerical)]
        public int LoggedError3;
    }
}
