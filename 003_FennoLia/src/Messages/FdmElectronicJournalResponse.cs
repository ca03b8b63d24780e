/*
 * Declares the 'J' response as three numeric error fields, one, two and three characters wide.
 */
using FennoLia;

namespace FennoLia.Messages
{
    [FdmMessage('J')]
    public class FdmElectronicJournalResponse : FdmResponse
    {
        [FdmField(1, FdmFieldFormat.Numerical)]
        public int Error4;

        [FdmField(2, FdmFieldFormat.Numerical)]
        public int Error5;

        [FdmField(3, FdmFieldFormat.Numerical)]
        public int Error6;
    }
}
