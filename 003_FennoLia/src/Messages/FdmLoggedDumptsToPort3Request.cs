/*
 * Request 'D', 10 bytes: the header and a 6-digit, zero-padded error index.
 */
namespace FennoLia.Messages
{
    [FdmMessage('D')]
    public class FdmLoggedDumptsToPort3Request : FdmRequest
    {
        [FdmField(6, FdmFieldFormat.Numerical)]
        public string IndexOfLoggedError;
}
}
