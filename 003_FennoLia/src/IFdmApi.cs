/*
 * Defines the COM contract of the FDM API: the default dual interface implemented by CalnoTro plus
 * four read-only record interfaces for the data that statistics, transaction, error-log and dump
 * queries return. Each member carries a fixed DispId from ComTypes.PROPID and a Description for
 * type-library browsers. A client calls Open, then the command methods, and reads the property
 * members afterwards to see the codes and data each command stored.
 */
using System;
using System.ComponentModel;
using System.Runtime.InteropServices;

namespace FennoLia
{
    /// <summary>
    /// Dual means clients may bind through the vtable or through IDispatch. Changing this Guid,
    /// reordering members or altering a DispId changes the contract for existing compiled clients.
    /// </summary>
    [Guid("EF6F4AE4-77CD-4680-BCC9-896F4303B832")]
    [InterfaceType(ComInterfaceType.InterfaceIsDual)]
    [ComVisible(true)]
    public interface IFdmApi
    {
        // API properties
        [DispId((int) ComTypes.PROPID.version)]
        [Description("Version number of the API")]
        string ApiVersion { get; }

        /// <summary>
        /// Returns the namespace-qualified type name, "FennoLia.CalnoTro".
        /// </summary>
        [DispId((int)ComTypes.PROPID.description)]
        [Description("Description of the API")]
        string ApiDescription { get; }

        // last resultcode
        [DispId((int) ComTypes.PROPID.error1)]
        [Description("Contains the error code of the last executed call")]
        FdmError1 CcError1 { get; }

        /// <summary>
        /// Holds Error1*100 + Error2 from the last response, so its hundreds digit repeats
        /// CcError1.
        /// </summary>
        [DispId((int) ComTypes.PROPID.error2)]
        [Description("Contains the error code of the last executed call")]
        FdmError2 CcError2 { get; }

        [DispId((int) ComTypes.PROPID.error3)]
        [Description("Contains the error code of the last executed call")]
        int CcError3 { get; }

        [DispId((int) ComTypes.PROPID.error4)]
        [Description("Contains the error code of the last executed call")]
        FdmError4 CcError4 { get; }

        /// <summary>
        /// Holds Error4*100 + Error5 and changes only after a successful ElectronicJournalData.
        /// </summary>
        [DispId((int) ComTypes.PROPID.error5)]
        [Description("Contains the error code of the last executed call")]
        FdmError5 CcError5 { get; }

        [DispId((int) ComTypes.PROPID.error6)]
        [Description("Contains the error code of the last executed call")]
        int CcError6 { get; }

        // unit information
        [DispId((int) ComTypes.PROPID.firmwareversion)]
        [Description("The firmware version of the FDM unit")]
        string CcFirmwareVersion { get; }

        /// <summary>
        /// Refreshed from the response of almost every successful command, so it reflects the last
        /// unit that answered.
        /// </summary>
        [DispId((int) ComTypes.PROPID.productionnumber)]
        [Description("The production number of the FDM unit")]
        string CcProductionNumber { get; }

        /// <summary>
        /// Never assigned by CalnoTro, so it keeps the enum default of 0, UNIT_TYPE_FDM_1.
        /// </summary>
        [DispId((int) ComTypes.PROPID.unittype)]
        [Description("The type of FDM unit")]
        FdmUnitType CcUnitType { get; }

        [DispId((int)ComTypes.PROPID.connectionstring)]
        [Description("The connectionstring to the FDM unit")]
        string ConnectionString { get; }

        /// <summary>
        /// Stays at the previous value when a command returns early for a closed port or an illegal
        /// parameter.
        /// </summary>
        [DispId((int) ComTypes.PROPID.resultcode)]
        [Description("Resultcode of last command")]
        FdmResultCode LastResultCode { get; }

        /// <summary>
        /// Reset to RC_EX_NO_INFO whenever a response arrives, and set to a communication or
        /// failure code when sending throws.
        /// </summary>
        [DispId((int) ComTypes.PROPID.extendedresult)]
        [Description("A detailed description of the result")]
        FdmExtendedResult LastExtendedResult { get; }

        /// <summary>
        /// Same number as CcError1 under the unit-status enum.
        /// </summary>
        [DispId((int) ComTypes.PROPID.unitstatus)]
        [Description("General indication of the FDM unit status in CcError1")]
        FdmUnitStatus LastUnitStatus { get; }

        [DispId((int) ComTypes.PROPID.communicationprotocolversion)]
        [Description("Version number of communication protocol of the FDM unit")]
        string CcCommunicationProtocolVersion { get; }

        [DispId((int) ComTypes.PROPID.vscversion)]
        [Description("Version number of the VSC firmware")]
        string VscVersionNumber { get; }

        /// <summary>
        /// Never assigned by CalnoTro, so it stays null.
        /// </summary>
        [DispId((int) ComTypes.PROPID.vscticketcounter)]
        [Description("Number of ticket, event or root counter")]
        string VscTicketCounter { get; }

        /// <summary>
        /// Set only after a successful HashAndSign, together with the Vsc event, counter and
        /// signature properties below.
        /// </summary>
        [DispId((int) ComTypes.PROPID.hashandsigndate)]
        [Description("Date of hash and sign operation")]
        string HashAndSignDate { get; }

        [DispId((int) ComTypes.PROPID.hashandsigntime)]
        [Description("Time of hash and sign operation")]
        string HashAndSignTime { get; }
         
        // statistics
        [DispId((int) ComTypes.PROPID.overviewstatisticsdata)]
        [Description("Overview of values from the FDM unit")]
        FDMOverviewStatistics OverviewStatisticsData { get; }

        /// <summary>
        /// These return the same objects each time; successful commands overwrite their fields in
        /// place.
        /// </summary>
        [DispId((int) ComTypes.PROPID.transactiondatainternalmemorydata)]
        [Description("Transaction data from the internal memory of the FDM unit")]
        FDMTransactionDataInternalMemory TransactionDataInternalMemoryData { get; }

        [DispId((int) ComTypes.PROPID.loggederrormessagesdata)]
        [Description("Logged error message data from the FDM unit")]
        FDMLoggedErrorMessage LoggedErrorMessagesData { get; }

        [DispId((int) ComTypes.PROPID.loggeddumpstoport3)]
        [Description("Logged dump data Port 3 from the FDM unit")]
        FDMLoggedDumpsToPort3 LoggedDumpsToPort3Data { get; }

        // debug/logging
        [DispId((int) ComTypes.PROPID.logfile)]
        [Description("The file to write logging information to. When not set no logging will be created")]
        string LogFile { get; set; }

        // VSC data available after HashAndSign command
        [DispId((int) ComTypes.PROPID.eventlabel)]
        [Description("/VSC/EventLabel")]
        string VscEventLabel { get; }

        [DispId((int) ComTypes.PROPID.eventticketcounter)]
        [Description("/VSC/EventTicketCounter")]
        string VscEventTicketCounter { get; }

        /// <summary>
        /// Also written by GetIdentity and SendPinCode, not only by HashAndSign.
        /// </summary>
        [DispId((int) ComTypes.PROPID.vscid)]
        [Description("/VSC/IdentificationNumber")]
        string VscIdentificationNumber { get; }

        [DispId((int) ComTypes.PROPID.ticketsignature)]
        [Description("/VSC/TicketSignature")]
        string VscTicketSignature { get; }

        [DispId((int) ComTypes.PROPID.totalticketcounter)]
        [Description("/VSC/TotalTicketCounter")]
        string VscTotalTicketCounter { get; }

        // connection information
        [DispId((int) ComTypes.PROPID.isopen)]
        [Description("BOOL flag if the port is open")]
        bool IsOpen { get; }

        // methods
        [DispId((int) ComTypes.PROPID.open)]
        [Description("Opens and connects to the FDM unit. Initialises the connection with the FDM unit (ComPortFDM) as stated in the parameter ConnectionString. Returns the result of the Open method. If the connection could not be established, the consequent method calls will return with the result code 'RC_E_INVALID_PORT'")]
        [return: Description("Return code of Open method")]
        FdmResultCode Open(
            [In, Description("The connectionstring to the FDM unit")]string connectionString);

        /// <summary>
        /// Saves the message sequence before releasing the port, so a later Open continues the
        /// numbering.
        /// </summary>
        [DispId((int) ComTypes.PROPID.close)]
        [Description("Closes the connection with the FDM unit (ComPortFDM). Returns the result of the Close method.")]
        [return: Description("Return code of Close method")]
        FdmResultCode Close();

        /// <summary>
        /// Returns RC_E_INVALID_PORT without sending when no port is open; otherwise the code
        /// follows the unit's Error1.
        /// </summary>
        [DispId((int) ComTypes.PROPID.status)]
        [Description("Checks whether the FDM unit is still connected/in operation. Returns the result of this method. As a side effect, needed information of the FDM unit is set")]
        [return: Description("Return code of CheckStatus method")]
        FdmResultCode CheckStatus();

        /// <summary>
        /// Must succeed before ElectronicJournalData, which returns RC_E_FAILURE while the firmware
        /// version is unknown.
        /// </summary>
        [DispId((int) ComTypes.PROPID.identity)]
        [Description("Requests identification data from the FDM unit. Returns the result of this method. As a side effect, needed information of the FDM unit is set")]
        [return: Description("Return code of GetIdentity method")]
        FdmResultCode GetIdentity();

        /// <summary>
        /// ticketDate must be yyyyMMdd and ticketTime HHmmss; malformed values raise an exception
        /// rather than a result code. Amounts and rates are passed through unchanged as float.
        /// </summary>
        [DispId((int) ComTypes.PROPID.hashandsign)]
        [Description("VDS (Hash and sign) function.  Returns the result of this method. As a side effect, needed information of the HashAndSign operation is set")]
        [return: Description("Return code of HashAndSign method")]
        FdmResultCode HashAndSign(
            [In, Description("Ticket date")]string ticketDate,
            [In, Description("Ticket time")]string ticketTime,
            [In, Description("User ID")]string userId,
            [In, Description("RCRS production number")]string rcrsProductionNumber,
            [In, Description("Ticket number")]int ticketNumber,
            [In, Description("See RCRS - FDM for more details")]string eventLabel,
            [In, Description("Total amount ticket/Z-rootcounter, including VAT")]float ticketTotalAmount,
            [In, Description("VAT Rate 1")]float vat1Rate,
            [In, Description("VAT Tax Base Rate 1")]float vat1Base,
            [In, Description("VAT Rate 2")]float vat2Rate,
            [In, Description("VAT Tax Base Rate 2")]float vat2Base,
            [In, Description("VAT Rate 3")]float vat3Rate,
            [In, Description("VAT Tax Base Rate 3")]float vat3Base,
            [In, Description("VAT Rate 4")]float vat4Rate,
            [In, Description("VAT Tax Base Rate 4")]float vat4Base,
            [In, Description("Hash Symbol Information")]string pluHash);

        /// <summary>
        /// On success, the production number and VSC identification number are refreshed from the
        /// reply.
        /// </summary>
        [DispId((int) ComTypes.PROPID.sendpincode)]
        [Description("Sends a PIN code to unlock the VAT Signing Card (VSC). If the action does not require a PIN code this method does nothing")]
        [return: Description("Return code of SendPincode method")]
        FdmResultCode SendPinCode([In, Description("PIN code")] int pin);

        [DispId((int) ComTypes.PROPID.overviewstatistics)]
        [Description("FDM Overview Statistics functie. Returns the result of this method. As a side effect, needed information of the FDM operation is set")]
        [return: Description("Return code of OverviewStatistics method")]
        FdmResultCode OverviewStatistics();

        /// <summary>
        /// A transactionDate that cannot be parsed returns RC_E_ILLEGAL_PARAMETER without
        /// contacting the unit.
        /// </summary>
        [DispId((int) ComTypes.PROPID.transactiondatainternalmemory)]
        [Description("Transaction data from the internal memory. Returns the result of this method. As a side effect, needed information of the FDM operation is set")]
        [return: Description("Return code of TransactionDataInternalMemory method")]
        FdmResultCode TransactionDataInternalMemory(
            [In, Description("Date (yyyyMMdd) of the transaction")]string transactionDate,
            [In, Description("Index of the transaction")]int transactionIndex);

        /// <summary>
        /// errorDate uses the same yyyyMMdd layout as the other date parameters; a malformed value
        /// raises an exception.
        /// </summary>
        [DispId((int) ComTypes.PROPID.errormessages)]
        [Description("Logged Error messages. Returns the result of this method. As a side effect, needed information of the FDM operation is set")]
        [return: Description("Return code of LoggedErrorMessages method")]
        FdmResultCode LoggedErrorMessages(
            [In, Description("Date of the error to retrieve")]string errorDate,
            [In, Description("Index of the error to retrieve")]int errorIndex);

        /// <summary>
        /// The index is sent as decimal text; results land in LoggedDumpsToPort3Data.
        /// </summary>
        [DispId((int) ComTypes.PROPID.dumpsport3)]
        [Description("Logged Dumps Port 3. Returns the result of this method. As a side effect, needed information of the FDM operation is set")]
        [return: Description("Return code of LoggedDumpsPort3 method")]
        FdmResultCode LoggedDumpsPort3(
            [In, Description("Index of the dump")]int dumpIndex);

        /// <summary>
        /// EJData is limited to 128 characters and FileName to 12; longer values return
        /// RC_E_ILLEGAL_PARAMETER before anything is sent.
        /// </summary>
        [DispId((int) ComTypes.PROPID.ejdata)]
        [Description(
             "Electronic Journal Data. Recieves EJ data from Cash Register and send it to FDM/Port4/MemoryStick in the given file name. Returns the result of this method. As a side effect, needed information of the FDM/EJData operation is set"
             )]
        [return: Description("Return code of ElectronicJournalData method")]
        FdmResultCode ElectronicJournalData(
            [In, Description("EJ/Port4/Memory Stick data")]string EJData,
            [In, Description("FDM/Port4/Memory Stick File name")]string FileName);

    }

    /// <summary>
    /// Read-only dual interface for one dump record; the Description attributes sit on the getters,
    /// not on the properties.
    /// </summary>
    [Guid("6B870CFA-433A-496B-B163-19839B2A0455")]
    [InterfaceType(ComInterfaceType.InterfaceIsDual)]
    [ComVisible(true)]
    public interface IFDMLoggedDumpsToPort3
    {
        int IndexOfLoggedError { [Description("Index of the logged error")] get; }

        int TotalNumberOfDumpsToPort3 { [Description("Total number of dumps performed to port 3")] get; }

        string DateOfDumpToPort3 { [Description("Date when dump was performed")] get; }

        string TimeOfDumpToPort3 { [Description("Time when dump was performed")] get; }

        string StartDateOfDumpPeriod { [Description("Start date of dump")] get; }

        string EndDateOfDumpPeriod { [Description("End date of dump")] get; }
    }

    /// <summary>
    /// Read-only record for one logged error, shaped like the data LoggedErrorMessages stores.
    /// </summary>
    [Guid("5049562F-96F9-460D-9222-EF3B19A8E52C")]
    [InterfaceType(ComInterfaceType.InterfaceIsDual)]
    [ComVisible(true)]
    public interface IFDMLoggedErrorMessage
    {
        string DateOfLoggedError { [Description("Date of the logged error")] get; }

        string TimeOfLoggedError { [Description("Time of the logged error")] get; }

        int IndexOfLoggedError { [Description("Index of the logged error")] get; }

        int TotalNumberOfLoggedErrors { [Description("Total number of logged errors")] get; }

        int LoggedError1 { [Description("Logged error 1 error")] get; }

        int LoggedError2 { [Description("Logged error 2 error")] get; }

        int LoggedError3 { [Description("Logged error 3 error")] get; }
    }
     


    /// <summary>
    /// Read-only record of the counters and dates an overview-statistics query returns; dates and
    /// times are exposed as preformatted strings.
    /// </summary>
    [Guid("E9655BC1-DF2A-4A4C-A46E-72404AF3B3F5")]
    [InterfaceType(ComInterfaceType.InterfaceIsDual)]
    [ComVisible(true)]
    public interface IFDMOverviewStatistics
    {
        string DateOldestTransaction { [Description("Date of the oldest available transaction")] get; }

        string DateMostRecentTransaction { [Description("Date of the most recent available transaction")] get; }

        string DateOldestErrorMessage { [Description("Date of the oldest available logged error")] get; }

        string DateMostRecentErrorMessage { [Description("Date of the most recent available logged error")] get; }

        int TotalDumpsPort3 { [Description("Total number of dumps to port 3 performed")] get; }

        string DateRealTimeClock { [Description("Date of FDM real time clock")] get; }

        string TimeRealTimeClock { [Description("Time of FDM real time clock")] get; }

        string ProductionNumberLastConnectedCashRegister { [Description("RCRS production number of the last connected cash register to the FDM")] get; }

        string LatestVSCIdentificationNumber { [Description("Identification and serial number of the last connected VSC to the FDM")] get; }
    }

    /// <summary>
    /// Read-only record for one transaction read from internal memory; it has no Description
    /// attributes, unlike the other record interfaces.
    /// </summary>
    [Guid("4B99E582-7E64-4F08-9567-9A4F737009D7")]
    [InterfaceType(ComInterfaceType.InterfaceIsDual)]
    [ComVisible(true)]
    public interface IFDMTransactionDataInternalMemory
    {
        string DateOfTheTransaction { get; }
        int IndexOfTheTransaction { get; }
        int NumberOfTransactionsOnThisDate { get; }
        string TransactionData { get; }
    }
}
