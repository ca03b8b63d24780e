/*
 * Declares the 'H' request: ticket date and time, a user identifier, a production number, a ticket
 * number, an event label, a total amount, four pairs of VAT rate and tax base, and a 40-character
 * PLU hash. Each field states its width and format in FdmField. The amount, rates and bases are
 * doubles marked Precision 2 in NumericalHS fields. UserId is a string placed in a Numerical
 * field.
 */
using System;
using FennoLia;

namespace FennoLia.Messages
{
    [FdmMessage('H')]
    public class FdmHashAndSignRequest : FdmRequest
    {
        [FdmField(8, FdmFieldFormat.Date)]
        public DateTime TicketDate;
        [FdmField(6, FdmFieldFormat.Time)]
        public TimeSpan TicketTimePeriod;
        [FdmField(11, FdmFieldFormat.Numerical)]
        public String UserId;
        [FdmField(14, FdmFieldFormat.Alphanumeric)]
        public String RCRSProductionNumber;
        [FdmField(6, FdmFieldFormat.NumericalSpace)]
        public int TicketNumber;
        [FdmField(2, FdmFieldFormat.Alphanumeric)]
        public String EventLabel;
        [FdmField(11, FdmFieldFormat.NumericalHS, Precision = 2)]
        public double TotalAmountTicket;
        [FdmField(4, FdmFieldFormat.NumericalHS, Precision = 2)]
        public double VATRate1;
        [FdmField(11, FdmFieldFormat.NumericalHS, Precision = 2)]
        public double VATTaxBaseRate1;
        [FdmField(4, FdmFieldFormat.NumericalHS, Precision = 2)]
        public double VATRate2;
        [FdmField(11, FdmFieldFormat.NumericalHS, Precision = 2)]
        public double VATTaxBaseRate2;
        [FdmField(4, FdmFieldFormat.NumericalHS, Precision = 2)]
        public double VATRate3;
        [FdmField(11, FdmFieldFormat.NumericalHS, Precision = 2)]
        public double VATTaxBaseRate3;
        [FdmField(4, FdmFieldFormat.NumericalHS, Precision = 2)]
        public double VATRate4;
        [FdmField(11, FdmFieldFormat.NumericalHS, Precision = 2)]
        public double VATTaxBaseRate4;
        [FdmField(40, FdmFieldFormat.Alphanumeric)]
        public string PLUHash;
    }
}
