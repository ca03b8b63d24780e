/*
 * Identification reply 'I', 59 bytes: the 10-byte response header, then the production number,
 * firmware, protocol and VSC fields.
 */
namespace FennoLia.Messages
{
    [FdmMessage('I')]
    public class FdmIdentificationResponse : FdmResponse
    {
        [FdmField(11, FdmFieldFormat.Alphanumeric)]
        public string FdmProductionNumber;
        [FdmField(20, FdmFieldFormat.Alphanumeric)]
        public string FdmFirmwareVersionNumber;
        [FdmField(1, FdmFieldFormat.Alphanumeric)]
        public string FdmComProtocolVersion;
        [FdmField(14, FdmFieldFormat.Alphanumeric)]
        public string VscIdentificationNumber;
        /// <summary>
        /// Read back as the decimal string of a long, so "007" becomes "7".
        /// </summary>
        [FdmField(3, FdmFieldFormat.Numerical)]
        public string VscVersionNumber;
    }
}
