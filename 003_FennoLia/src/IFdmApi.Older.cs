/*
 * Defines the COM-visible contract for driving an FDM unit and its VSC from COM clients. Each
 * request method returns an FdmResultCode. Read-only properties hold what the unit reported back,
 * such as error codes, identifiers, ticket counters and signatures, along with the data objects
 * filled by the statistics, memory, error-log and dump queries. The interface holds no state
 * itself; every value comes from the class that implements it.
 */
using System;
using System.ComponentModel;
using System.Runtime.InteropServices;

namespace FennoLia
{
    /// <summary>
    /// The GUID is the interface identity COM clients bind to. A dual interface is reached both
    /// through IDispatch by DispId and through a vtable in declaration order. Changing the GUID, a
    /// DispId or the member order therefore breaks clients built against the old layout, and new
    /// members belong at the end.
    /// </summary>
    [Guid("C0DAF901-5A57-4109-B281-92966C019F45")]
    [InterfaceType(ComInterfaceType.InterfaceIsDual)]
    [ComVisible(true)]
    public interface IFdmApi
    {
        //Properties
        [DispId(1)]
        string ApiDescription { [Description("Description of the API")] get; }
        [DispId(2)]
        string ApiVersion { [Description("Version of the API")] get; }
        /// <summary>
        /// The first two error slots are enum-typed, while CcError3 is a bare int, so its values
        /// are not limited to named constants.
        /// </summary>
        [DispId(3)]
        FdmError1 CcError1 { [Description("Latest known error 1")] get; }
        [DispId(4)]
        FdmError2 CcError2 { [Description("Latest known error 2")] get; }
        [DispId(5)]
        int CcError3 { [Description("Latest known error 3")] get; }
        [DispId(6)]
        string CcFirmwareVersion { [Description("Firmware version of connected FDM")] get; }
        [DispId(7)]
        string CcProductionNumber { [Description("Production number of connected FDM")] get; }
        [DispId(8)]
        FdmUnitType CcUnitType { [Description("Type of FDM")] get; }
        [DispId(9)]
        string ConnectionString { [Description("Connection string")] get; }
        [DispId(10)]
        FdmResultCode LastResultCode { [Description("Latest known result code")] get; }
        [DispId(11)]
        FdmExtendedResult LastExtendedResult { [Description("Latest known extended result code")] get; }
        [DispId(12)]
        FdmUnitStatus LastUnitStatus { [Description("Latest known unit status")] get; }
        /// <summary>
        /// LogFile is the only writable member of the interface; DispId 13 is left unassigned
        /// before it.
        /// </summary>
        [DispId(14)]
        string LogFile { [Description("Path and filename for logging")] get; set; }
        [DispId(15)]
        string VscEventLabel { [Description("Latest event label of the VSC")] get; }
        /// <summary>
        /// Ticket counters and the identification number are exposed as strings, so a client must
        /// parse them before doing arithmetic.
        /// </summary>
        [DispId(16)]
        string VscEventTicketCounter { [Description("Ticket counter of the VSC")] get; }
        [DispId(17)]
        string VscIdentificationNumber { [Description("VSC Identification and serial number")] get; }
        [DispId(18)]
        string VscTicketSignature { [Description("Latest ticket signature from VSC")] get; }
        [DispId(19)]
        string VscTotalTicketCounter { [Description("Total number of tickets")] get; }

        //Methods
        [Description("Opens a connection via a COM port to a FDM"), DispId(30)]
        FdmResultCode Open(string connectionString);
        [Description("Closes an open connection"), DispId(31)]
        FdmResultCode Close();
        [Description("Checks status on the connected FDM"), DispId(32)]
        FdmResultCode CheckStatus();
        /// <summary>
        /// Amounts and VAT values travel as single-precision floats with about seven significant
        /// digits; for example, 123456.78 is stored as 123456.78125, so large totals may not
        /// round-trip exactly. DispId 33 is unassigned between CheckStatus and this method.
        /// </summary>
        [Description("Performs a hash and sign request to the FDM"), DispId(34)]
        FdmResultCode HashAndSign(string ticketDate, string ticketTime, string userId, string rcrsProductionNumber,
                                  int ticketNumber, string eventLabel, float ticketTotalAmount, float vat1Rate, float vat1Base,
                                  float vat2Rate, float vat2Base, float vat3Rate, float vat3Base, float vat4Rate, float vat4Base,
                                  string pluHash);
        [Description("Send pin to activate the VSC"), DispId(35)]
        FdmResultCode SendPinCode(int pin);
        [Description("Performs a overview statistics request. All responding data is added to OverviewStatisticsData object"), DispId(36)]
        FdmResultCode OverviewStatistics();
        /// <summary>
        /// The two log queries take a date string plus an index, while LoggedDumpsPort3 takes an
        /// index alone; their data is read afterwards from the matching property, not returned.
        /// </summary>
        [Description("Performs a transaction data internal memory request. All responding data is added to TransactionDataInternalMemoryData object"), DispId(37)]
        FdmResultCode TransactionDataInternalMemory(string transactionDate, int transactionIndex);
        [Description("Performs a logged error messages request. All responding data is added to LoggedErrorMessagesData object"), DispId(38)]
        FdmResultCode LoggedErrorMessages(string errorDate, int errorIndex);
        [Description("Performs a logged dumps to port 3 request. All responding data is added to LoggedDumpsToPort3Data object"), DispId(39)]
        FdmResultCode LoggedDumpsPort3(int dumpIndex);

        /// <summary>
        /// These four result properties take DispIds 40 to 43, each holding the data of the query
        /// method with the matching name.
        /// </summary>
        [DispId(40)]
        FDMOverviewStatistics OverviewStatisticsData
        {
            [Description("Result data from a overview statistics request")]
            get;
        }
        [DispId(41)]
        FDMTransactionDataInternalMemory TransactionDataInternalMemoryData {
            [Description("Result data from a transaction data internal memory request")]
            get;
        }
        [DispId(42)]
        FDMLoggedErrorMessage LoggedErrorMessagesData
        {
            [Description("Result data from a transaction data internal memory request")]
            get;
        }
        [DispId(43)]
        FDMLoggedDumpsToPort3 LoggedDumpsToPort3Data
        {
            [Description("Result data from a logged dumps to port 3 request")]
            get;
        }
        /// <summary>
        /// ElectronicJournalData returns only a result code; the E-Journal error slots CcError4 to
        /// CcError6 follow it, with CcError6 again a bare int.
        /// </summary>
        [DispId(44)]
        FdmResultCode ElectronicJournalData(string EJData, string FileName);

        //Properties from Error 4,5,6 (E-Journal)
        [DispId(45)]
        FdmError4 CcError4 { [Description("Last known error 4 (E-Journal)")] get; }
        [DispId(46)]
        FdmError5 CcError5 { [Description("Last known error 5 (E-Journal)")] get; }
        [DispId(47)]
        int CcError6 { [Description("Last known error 6 (E-Journal)")] get; }

        //Other properties
        [DispId(48)]
        bool IsOpen { [Description("Returns true if a COM port is open. Otherwise false")] get; }

        //Methods on com api
        [Description("Gets FDM identification, and VSC identification"), DispId(49)]
        FdmResultCode GetIdentity();

        //New properties
        [DispId(50)]
        string CcCommunicationProtocolVersion { [Description("Communication protocol version of the FDM")] get; }
        [DispId(51)]
        string VscVersionNumber { [Description("Version of the VSC")] get; }
        /// <summary>
        /// The date and time after a Hash &amp; Sign come back as two separate strings, matching
        /// the split ticketDate and ticketTime inputs of HashAndSign.
        /// </summary>
        [DispId(52)]
        string HashAndSignDate { [Description("Date of the FDM after a Hash & Sign")] get; }
        [DispId(53)]
        string HashAndSignTime { [Description("Time of the FDM after a Hash & Sign")] get; }
    }
}
