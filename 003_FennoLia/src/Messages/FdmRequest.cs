/*
 * Abstract base for requests; it adds no fields, so a request's header stays at 4 bytes.
 */
namespace FennoLia.Messages
{
    public abstract class FdmRequest : FdmMessage
    {
        protected FdmRequest() { }
    }
}
