/*
 * Declares the 'H' response: a production number, a VSC identification number, date and time, an
 * event label, two nine-character counters held as strings, and a 40-character ticket signature.
 */
using System;
using FennoLia;

namespace FennoLia.Messages
{
    [FdmMessage('H')]
    public class FdmHashAndSignResponse : FdmResponse
    {
        [FdmField(11, FdmFieldFormat.Alphanumeric)]
        public string FDMUniqueProductionNumber;

        [FdmField(14, FdmFieldFormat.Alphanumeric)]
        public string VSCIdentificationNumber;

        [FdmField(8, FdmFieldFormat.Date)]
        public DateTime Date;

        [FdmField(6, FdmFieldFormat.Time)]
        public TimeSpan TimePeriod;

        [FdmField(2, FdmFieldFormat.Alphanumeric)]
        public String EventLabel;

        [FdmField(9, FdmFieldFormat.Numerical)]
        public String InnerVSCTicketCounter;

        [FdmField(9, FdmFieldFormat.Numerical)]
        public String InnerVSCTotalTicketCounter;

        [FdmField(40, FdmFieldFormat.Alphanumeric)]
        public String TicketSignature;
    }
}
