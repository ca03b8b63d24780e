/*
 * Overview statistics request 'O', made up of the 4-byte header only.
 */
namespace FennoLia.Messages
{
    [FdmMessage('O')]
    public class FdmOverviewStatisticsRequest : FdmRequest
    {}
}
