/*
 * Declares the 'J' request: a three-digit length, a 12-character file name and a 256-character
 * data field, each with its FdmField width and format.
 */
using FennoLia;

namespace FennoLia.Messages
{
    [FdmMessage('J')]
    public class FdmElectronicJournalRequest : FdmRequest
    {
        [FdmField(3, FdmFieldFormat.Numerical)]
        public int DataLength;

        [FdmField(12, FdmFieldFormat.Alphanumeric)]
        public string FileName;

        [FdmField(256, FdmFieldFormat.AlphanumericEJ)]
        public string Data;
    }
}
