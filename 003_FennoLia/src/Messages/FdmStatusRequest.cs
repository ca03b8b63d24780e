/*
 * Status request 'S', made up of the 4-byte header only, for example "S050".
 */
namespace FennoLia.Messages
{
    [FdmMessage('S')]
    public class FdmStatusRequest : FdmRequest
    {}
}
