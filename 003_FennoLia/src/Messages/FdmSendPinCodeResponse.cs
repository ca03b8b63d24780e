/*
 * PIN reply 'P', 35 bytes: the header, the production number and the VSC identification number.
 */
namespace FennoLia.Messages
{
    [FdmMessage('P')]
    public class FdmSendPinCodeResponse : FdmResponse
    {
        [FdmField(11, FdmFieldFormat.Alphanumeric)]
        public string FDMUniqueProductionNumber;
        [FdmField(14, FdmFieldFormat.Alphanumeric)]
        public string VSCIdentificationNumber;
    }
}
