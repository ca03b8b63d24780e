/*
 * Gives each IFdmApi member a fixed number as a nested enum, so code can name dispatch IDs instead
 * of writing the numbers.
 */
namespace FennoLia
{
    /// <summary>
    /// Dispatch IDs of the IFdmApi members, one name for each member that IFdmApi.cs marks.
    /// </summary>
    public static class ComTypes
    {
        /// <summary>
        /// Each value is set explicitly, so reordering the names changes nothing, but changing a
        /// number changes which member the ID reaches. The numbers 20 to 29 and 33 have no name.
        /// </summary>
        public enum PROPID
        {
            description = 1,
            version = 2,
            error1 = 3,
            error2 = 4,
            error3 = 5,
            firmwareversion = 6,
            productionnumber = 7,
            unittype = 8,
            connectionstring = 9,
            resultcode = 10,
            extendedresult = 11,
            unitstatus = 12,
            vscticketcounter = 13,
            logfile = 14,
            eventlabel = 15,
            eventticketcounter = 16,
            vscid = 17,
            ticketsignature = 18,
            totalticketcounter = 19,
            open = 30,
            close = 31,
            status = 32,
            hashandsign = 34,
            sendpincode = 35,
            overviewstatistics = 36,
            transactiondatainternalmemory = 37,
            errormessages = 38,
            dumpsport3 = 39,
            overviewstatisticsdata = 40,
            transactiondatainternalmemorydata = 41,
            loggederrormessagesdata = 42,
            loggeddumpstoport3 = 43,
            ejdata = 44,
            error4 = 45,
            error5 = 46,
            error6 = 47,
            isopen = 48,
            identity = 49,
            communicationprotocolversion = 50,
            vscversion = 51,
            hashandsigndate = 52,
            hashandsigntime = 53
        }
    }
}
