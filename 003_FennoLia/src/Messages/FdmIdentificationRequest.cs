/*
 * Identification request 'I', made up of the 4-byte header only.
 */
namespace FennoLia.Messages
{
    [FdmMessage('I')]
    public class FdmIdentificationRequest : FdmRequest
    {}
}
