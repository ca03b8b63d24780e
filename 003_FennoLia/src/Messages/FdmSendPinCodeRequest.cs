/*
 * PIN request 'P', 9 bytes; the code is zero-padded, so 1234 is sent as "01234".
 */
namespace FennoLia.Messages
{
    [FdmMessage('P')]
    public class FdmSendPinCodeRequest : FdmRequest
    {
        [FdmField(5, FdmFieldFormat.Numerical)]
        public int PINCode;
    }
}
