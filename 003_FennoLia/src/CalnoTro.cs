/*
 * Wraps a serial link to an FDM unit behind a COM-visible API, turning each public call into one
 * request and response and caching what comes back in read-only properties. Every device call goes
 * through SendMessage, which sends the request on the channel and maps its Error1 to a result
 * code. It also stores the raw error fields in CcError1 to CcError3 and LastUnitStatus. The
 * calling method then copies response fields into its properties only when that code is RC_WARNING
 * or lower. Open must succeed before any device call, because a null channel makes each call
 * return RC_E_INVALID_PORT. GetIdentity must succeed before ElectronicJournalData, which needs the
 * firmware version it stores.
 */
using System;
using System.Reflection;
using System.Runtime.InteropServices;
using FennoLia.Messages;

namespace FennoLia
{
    /// <summary>
    /// Callers test result &lt;= RC_WARNING to accept a response, which admits RC_UNKNOWN (-1),
    /// RC_SUCCESS (0) and RC_WARNING (1); every error value here is 2 or more, so new error codes
    /// must keep that ordering.
    /// </summary>
    public enum FdmResultCode
    {
        RC_UNKNOWN = -1,
        RC_SUCCESS = 0,
        RC_WARNING = 1,
        RC_E_ILLEGAL_PARAMETER = 2,
        RC_E_NOT_CLEANCASH = 3,
        RC_E_VSC_ERROR = 201,
        RC_E_VSC_PIN = 202,
        RC_E_VSC_LOCKED = 203,
        RC_E_INVALID_PIN = 204,
        RC_E_FDM_FULL = 205,
        RC_E_COMM_ERROR = 900,
        RC_E_PORT_BUSY = 901,
        RC_E_INVALID_PORT = 902,
        RC_E_FAILURE = 999
    }

    public enum FdmError1
    {
        ERR1_UNKNOWN = -1,
        ERR1_OK = 0,
        ERR1_WARNING = 1,
        ERR1_ERROR = 2
    }

    /// <summary>
    /// Values are built as Error1*100 + Error2 in SendMessage, so the hundreds digit matches
    /// FdmError1: 0..2 pair with Error1 = 0, 1xx warnings with Error1 = 1 and 2xx errors with
    /// Error1 = 2.
    /// </summary>
    public enum FdmError2
    {
        ERR2_UNKNOWN = -1,
        ERR2_OK = 0,
        ERR2_PIN_OK = 1,
        ERR2_PORT4_SD_CARD_INSERTED = 2,
        ERR2_W_STORAGE = 101,
        ERR2_W_REQUEST_ANSWERED = 102,
        ERR2_W_NO_RECORD = 103,
        ERR2_W_OTHER = 199,
        ERR2_E_VSC_ERROR = 201,
        ERR2_E_VSC_REQUIRES_PIN = 202,
        ERR2_E_VSC_LOCKED = 203,
        ERR2_E_INVALID_PIN = 204,
        ERR2_E_STORAGE_FULL = 205,
        ERR2_E_UNKNOWN_MESSAGE = 206,
        ERR2_E_INVALID_MESSAGE_DATA = 207,
        ERR2_E_NOT_OPERATIONAL = 208,
        ERR2_E_RTC_ERROR = 209,
        ERR2_E_VSC_NOT_SUPPORTED = 210,
        ERR2_E_OTHER = 299,
    }

    public enum FdmError4
    {
        ERR4_UNKNOWN = -1,
        ERR4_OK = 0,
        ERR4_WARNING = 1,
        ERR4_ERROR = 2
    }

    /// <summary>
    /// Built as Error4*100 + Error5 in ElectronicJournalData; for example Error4 = 2 and Error5 =
    /// 42 gives 242, ERR5_E_SD_CARD_FULL.
    /// </summary>
    public enum FdmError5
    {
        ERR5_UNKNOWN = -1,
        ERR5_OK = 0,
        ERR5_W_SD_CARD_90PERCENT_FULL = 141,
        ERR5_E_NO_SD_CARD_OR_NOT_OPERATIONAL = 241,
        ERR5_E_SD_CARD_FULL = 242,
        ERR5_E_FILE_COULD_NOT_BE_CREATED = 243,
        ERR5_E_COULD_NOT_BE_TRANSFERED_TO_FILE = 244,
    }

    /// <summary>
    /// Numerically identical to FdmError1, which lets SendMessage cast the same Error1 byte to both
    /// types.
    /// </summary>
    public enum FdmUnitStatus
    {
        UNIT_STATUS_UNKNOWN = -1,
        UNIT_STATUS_OK = 0,
        UNIT_STATUS_WARNING = 1,
        UNIT_STATUS_ERROR = 2
    }

    public enum FdmLogLevel
    {
        LOG_NONE = 0,
        LOG_ERROR = 1,
        LOG_WARNING = 2,
        LOG_INFO = 3,
        LOG_DEBUG = 4,
        LOG_EMPTY = 5,
    }

    public enum FdmUnitType
    {
        UNIT_TYPE_UNKNOWN = -1,
        UNIT_TYPE_FDM_1 = 0
    }

    /// <summary>
    /// Each value except RC_EX_NO_INFO is 300000 plus a code: 300900, 300901, 300902 and 300999
    /// pair by name with the FdmResultCode entries 900, 901, 902 and 999. PORT_CLOSED and IO_ERROR
    /// have no FdmResultCode counterpart.
    /// </summary>
    public enum FdmExtendedResult
    {
        RC_EX_NO_INFO = 0,
        RC_EX_COMM_ERROR = 300900,
        RC_EX_PORT_BUSY = 300901,
        RC_EX_INVALID_PORT = 300902,
        RC_EX_PORT_CLOSED = 300903,
        RC_EX_IO_ERROR = 300904,
        RC_EX_FAILURE = 300999,
    }


    public enum FdmFieldFormat
    {
        Alphanumeric = 0,
        Numerical = 1,
        Date = 2,
        Time = 3,
        AlphanumericEJ = 4,
        NumericalHS = 5,
        NumericalSpace = 6
    }

    /// <summary>
    /// With ClassInterfaceType.None and IFdmApi as the default interface, COM clients reach this
    /// object only through IFdmApi members; the ProgId lets late-bound clients create it by name.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IFdmApi))]
    [Guid("85556E1F-AA9B-4E7A-88C0-790A5F5BD09E")]
    [ComVisible(true)]
    [ProgId("FennoLia.CalnoTro")]
    public class CalnoTro : IDisposable, IFdmApi
    {
        private const string C_VERSION_105 = "1.0.5";
        private const string C_LOGGING_FILE = "Logging.txt";
        /// <summary>
        /// Null whenever no connection is open; every device method checks this before sending.
        /// </summary>
        private SerialMessageChannel _channel;
        private Log _log = new Log();
        /// <summary>
        /// Once true, the LogFile setter ignores assignments, so a path read from Logging.txt
        /// cannot be replaced by the host.
        /// </summary>
        private bool _forceLog;
        /// <summary>
        /// Holds the channel's message sequence across Close and Open, so a reconnect continues
        /// numbering where the last closed channel stopped.
        /// </summary>
        private int _sequence;
        private string _logfile;

        public void Dispose()
        {
            if (_channel != null)
                _channel.Dispose();
            _channel = null;

            if (_log != null)
                _log.Dispose();
            _log = null;
        }

        public CalnoTro()
        {
            CcError1 = FdmError1.ERR1_UNKNOWN;
            CcError2 = FdmError2.ERR2_UNKNOWN;
            CcError3 = 0;
            CcError4 = FdmError4.ERR4_UNKNOWN;
            CcError5 = FdmError5.ERR5_UNKNOWN;
            CcError6 = 0;
            IsOpen = false;
            OverviewStatisticsData = new FDMOverviewStatistics();
            TransactionDataInternalMemoryData = new FDMTransactionDataInternalMemory();
            LoggedErrorMessagesData = new FDMLoggedErrorMessage();
            LoggedDumpsToPort3Data = new FDMLoggedDumpsToPort3();

            // Runs last in the constructor, after every property has its initial value, so a
            // forced log file is open before any call logs.
            CheckLoggingFile();
        }

        private void CheckLoggingFile()
        {
            try
            {
                // The current working directory is used, not the assembly's folder, so the
                // Logging.txt lookup depends on how the host process was started.
                var path = System.IO.Directory.GetCurrentDirectory();

                var fqfn = System.IO.Path.Combine(path, C_LOGGING_FILE);
                if (!System.IO.File.Exists(fqfn))
                {
                    // no "Logging.txt" file
                    return;
                }

                // The whole file content is taken as the path, with no trimming; any exception
                // here is swallowed so construction cannot fail over logging.
                var LogPath = System.IO.File.ReadAllText(fqfn);

                if (LogPath != "")
                {
                    // this overrides automatic behavior in the LogFile property setter
                    LogFile = LogPath;
                    // Set only after the LogFile assignment above, because the setter returns
                    // early once this flag is true; from here on host assignments to LogFile are
                    // ignored.
                    _forceLog = true;
                }
            }
            catch (Exception)
            {
            }
        }

        public string ApiVersion
        {
            // Returns the four-part assembly version string, not the C_VERSION_105 constant, which
            // is used only for the firmware comparison in GetEJLength.
            get { return GetType().Assembly.GetName().Version.ToString(); }
        }

        public string ApiDescription
        {
            get { return GetType().FullName; }
        }

        /// <summary>
        /// Set together by SendMessage on every call that gets a response; a call that fails before
        /// or during sending leaves the previous values in place.
        /// </summary>
        public FdmError1 CcError1 { get; protected set; }
        public FdmError2 CcError2 { get; protected set; }
        public int CcError3 { get; protected set; }

        /// <summary>
        /// Updated only by a successful ElectronicJournalData; other calls leave them as last set,
        /// or at the UNKNOWN values from the constructor.
        /// </summary>
        public FdmError4 CcError4 { get; protected set; }
        public FdmError5 CcError5 { get; protected set; }
        public int CcError6 { get; protected set; }

        public string CcFirmwareVersion { get; protected set; }

        public string CcProductionNumber { get; protected set; }

        public FdmUnitType CcUnitType { get; protected set; }

        public string ConnectionString { get; protected set; }

        public FdmResultCode LastResultCode { get; protected set; }

        public FdmExtendedResult LastExtendedResult { get; protected set; }

        public FdmUnitStatus LastUnitStatus { get; protected set; }

        public string CcCommunicationProtocolVersion { get; protected set; }

        public string VscVersionNumber { get; protected set; }

        public string VscTicketCounter { get; protected set; }

        public string HashAndSignDate { get; protected set; }

        public string HashAndSignTime { get; protected set; }

        /// <summary>
        /// These objects are created once in the constructor and overwritten field by field on each
        /// successful call, so a failed call leaves the last good values visible.
        /// </summary>
        public FDMOverviewStatistics OverviewStatisticsData { get; protected set; }

        public FDMTransactionDataInternalMemory TransactionDataInternalMemoryData { get; protected set; }

        public FDMLoggedErrorMessage LoggedErrorMessagesData { get; protected set; }

        public FDMLoggedDumpsToPort3 LoggedDumpsToPort3Data { get; protected set; }

        public string LogFile
        {
            get { return _logfile; }
            set
            {
                // if logging file is forced then ignore
                if (_forceLog)
                    return;

                // overrule previous and present value
                _logfile = value;

                // Deletes any existing file at the path first, so each assignment starts a fresh
                // log.
                DetermineLogFile(value);

                // The Log object is reused; assigning a new path reopens it on that file and
                // resets its level to LOG_INFO.
                _log.Open(_logfile);

                _log.LogLevel = FdmLogLevel.LOG_INFO;
            }
        }

        public string VscEventLabel { get; protected set; }

        public string VscEventTicketCounter { get; protected set; }

        public string VscIdentificationNumber { get; protected set; }

        public string VscTicketSignature { get; protected set; }

        public string VscTotalTicketCounter { get; protected set; }

        public bool IsOpen { get; protected set; }

        /// <summary>
        /// Delete failures such as a locked file or an invalid path are swallowed; the following
        /// _log.Open then decides whether logging works.
        /// </summary>
        private void DetermineLogFile(string LogPath)
        {
            try
            {
                if (System.IO.File.Exists(LogPath))
                {
                    System.IO.File.Delete(LogPath);
                }
            }
            catch
            {
                //no exception;
            }
        }

        /// <summary>
        /// Returns RC_SUCCESS or RC_E_COMM_ERROR; ConnectionString is stored before the attempt, so
        /// it keeps the requested string even when opening fails.
        /// </summary>
        public FdmResultCode Open(string connectionString)
        {
            _log.Empty();
            _log.Info("Opening " + connectionString);

            ConnectionString = connectionString;

            // Reopening replaces any current channel; its Sequence is not copied back, so
            // _sequence keeps the value saved by the last Close.
            if (_channel != null)
                _channel.Dispose();

            try
            {
                _channel = new SerialMessageChannel(connectionString);
                _channel.Log = _log;

                _channel.Open();

                // Assigned after Open() so the restored sequence applies to the live channel.
                _channel.Sequence = _sequence;
                _log.Info("Open");

                IsOpen = true;

                return FdmResultCode.RC_SUCCESS;
            }
            catch
            {
                // Clearing the channel here makes every later device call return RC_E_INVALID_PORT
                // until Open succeeds.
                _channel = null;
                IsOpen = false;
                _log.Error("Open failed");
                return FdmResultCode.RC_E_COMM_ERROR;
            }
        }

        /// <summary>
        /// Safe to call when nothing is open: a null channel simply skips to the success path.
        /// </summary>
        public FdmResultCode Close()
        {
            _log.Empty();
            _log.Info("Closing connection");

            try
            {
                if (_channel != null)
                {
                    // Saved before Dispose so the next Open can hand it to the new channel.
                    _sequence = _channel.Sequence;
                    _channel.Dispose();
                }

                _channel = null;

                _log.Info("Closed");

                IsOpen = false;

                return FdmResultCode.RC_SUCCESS;
            }
            catch (Exception e)
            {
                _log.Error(string.Format("Close failed. Error: {0}", e.Message));
                return FdmResultCode.RC_E_FAILURE;
            }
        }

        /// <summary>
        /// All device calls go through here. The response cast to TResponse, and any exception type
        /// not caught below, propagate to the caller without updating LastResultCode. response
        /// stays null whenever the send throws.
        /// </summary>
        protected FdmResultCode SendMessage<TResponse>(FdmRequest request, out TResponse response) where TResponse : FdmResponse
        {
            _log.Debug("Send message " + request.GetType().Name);

            response = null;
            if (_channel == null)
            {
                _log.Error("Invalid port");
                return FdmResultCode.RC_E_INVALID_PORT;
            }

            FdmResultCode result;
            try
            {
                response = (TResponse) _channel.SendMessage(request);

                // The unit status and CcError1 are the same Error1 value under two enum types.
                LastUnitStatus = (FdmUnitStatus) response.Error1;
                CcError1 = (FdmError1) response.Error1;
                // Example: Error1 = 2 and Error2 = 4 give 204, ERR2_E_INVALID_PIN; Error1 = 1 and
                // Error2 = 1 give 101, ERR2_W_STORAGE.
                CcError2 = (FdmError2) (response.Error1*100 + response.Error2);
                CcError3 = response.Error3;
                LastExtendedResult = FdmExtendedResult.RC_EX_NO_INFO;

                // An Error1 outside -1..2 reaches the default branch; its
                // ArgumentOutOfRangeException is not one of the caught types, so it leaves
                // SendMessage.
                switch ((FdmError1) response.Error1)
                {
                    case FdmError1.ERR1_UNKNOWN:
                        result = FdmResultCode.RC_UNKNOWN;
                        break;
                    case FdmError1.ERR1_OK:
                        result = FdmResultCode.RC_SUCCESS;
                        break;
                    case FdmError1.ERR1_WARNING:
                        result = FdmResultCode.RC_WARNING;
                        break;
                    case FdmError1.ERR1_ERROR:
                        result = FdmResultCode.RC_E_FAILURE;
                        break;
                    default:
                        throw new ArgumentOutOfRangeException();
                }
            }
            catch (System.IO.IOException e)
            {
                // Transport failures keep the Error fields from the previous response, since they
                // were not reassigned before the exception.
                result = FdmResultCode.RC_E_COMM_ERROR;
                LastExtendedResult = FdmExtendedResult.RC_EX_COMM_ERROR;
                _log.Error(string.Format("Send message {0}. Error: {1} ", request.GetType().Name, e.Message));
            }
            catch (FdmIOException e)
            {
                // The exception's own codes are used when it supplies them; RC_UNKNOWN and a zero
                // extended result fall back to the communication-error pair.
                result = e.ResultCode != FdmResultCode.RC_UNKNOWN ? e.ResultCode : FdmResultCode.RC_E_COMM_ERROR;
                LastExtendedResult = e.ExtendedResult != 0 ? e.ExtendedResult : FdmExtendedResult.RC_EX_COMM_ERROR;
                _log.Error(string.Format("Send message {0}. Error: {1} ", request.GetType().Name, e.Message));
            }
            catch (CalnoTroException e)
            {
                // Catch order matters here. FdmIOException must stay above this clause if it
                // derives from CalnoTroException, or this broader handler would swallow it.
                result = e.ResultCode != FdmResultCode.RC_UNKNOWN ? e.ResultCode : FdmResultCode.RC_E_FAILURE;
                LastExtendedResult = FdmExtendedResult.RC_EX_FAILURE;
                _log.Error(string.Format("Send message {0}. Error: {1} ", request.GetType().Name, e.Message));
            }

            _log.Debug("Resultcode=" + result);
            _log.Debug(string.Format("Error1: {0}, Error2: {1}, Error3: {2}", CcError1, CcError2, CcError3));

            // The only place LastResultCode changes; early returns for a missing channel or a bad
            // parameter leave it at the previous call's value.
            LastResultCode = result;

            return result;
        }

        public FdmResultCode CheckStatus()
        {
            _log.Empty();
            _log.Debug("CheckStatus");
            // Duplicates SendMessage's own check so the call returns before any request object is
            // built; LastResultCode is not touched.
            if (_channel == null)
            {
                _log.Error("Invalid port");
                return FdmResultCode.RC_E_INVALID_PORT;
            }

            FdmStatusResponse response;
            var result = SendMessage(new FdmStatusRequest(), out response);

            // Only the production number is taken from a status response.
            if (result <= FdmResultCode.RC_WARNING)
                CcProductionNumber = response.FDMUniqueProductionNumber;

            return result;
        }

        public FdmResultCode GetIdentity()
        {
            _log.Empty();
            _log.Debug("GetIdentity");
            if (_channel == null)
            {
                _log.Error("Invalid port");
                return FdmResultCode.RC_E_INVALID_PORT;
            }

            FdmIdentificationResponse response;
            var result = SendMessage(new FdmIdentificationRequest(), out response);

            // This is the only method that sets CcFirmwareVersion, which ElectronicJournalData
            // requires.
            if (result <= FdmResultCode.RC_WARNING)
            {
                CcFirmwareVersion = response.FdmFirmwareVersionNumber;
                CcProductionNumber = response.FdmProductionNumber;
                VscIdentificationNumber = response.VscIdentificationNumber;
                CcCommunicationProtocolVersion = response.FdmComProtocolVersion;
                VscVersionNumber = response.VscVersionNumber;
            }

            return result;
        }

        public FdmResultCode HashAndSign(
            string ticketDate,
            string ticketTime,
            string userId,
            string rcrsProductionNumber,
            int ticketNumber,
            string eventLabel,
            float ticketTotalAmount,
            float vat1Rate,
            float vat1Base,
            float vat2Rate,
            float vat2Base,
            float vat3Rate,
            float vat3Base,
            float vat4Rate,
            float vat4Base,
            string pluHash)
        {
            _log.Empty();
            _log.Debug("HashAndSign");

            if (_channel == null)
            {
                _log.Error("Invalid port");
                return FdmResultCode.RC_E_INVALID_PORT;
            }

            FdmHashAndSignResponse response;
            FdmResultCode result;

            var myrequest = new FdmHashAndSignRequest();

            // ParseDate and ParseTime run outside any try here, so a malformed ticketDate
            // (yyyyMMdd) or ticketTime (HHmmss) throws out of HashAndSign after being logged,
            // instead of returning a result code.
            myrequest.TicketDate = ParseDate(ticketDate);
            myrequest.TicketTimePeriod = ParseTime(ticketTime);
            myrequest.UserId = userId;
            myrequest.RCRSProductionNumber = rcrsProductionNumber;
            myrequest.TicketNumber = ticketNumber;
            myrequest.EventLabel = eventLabel;
            myrequest.TotalAmountTicket = ticketTotalAmount;
            myrequest.VATRate1 = vat1Rate;
            myrequest.VATTaxBaseRate1 = vat1Base;
            myrequest.VATRate2 = vat2Rate;
            myrequest.VATTaxBaseRate2 = vat2Base;
            myrequest.VATRate3 = vat3Rate;
            myrequest.VATTaxBaseRate3 = vat3Base;
            myrequest.VATRate4 = vat4Rate;
            myrequest.VATTaxBaseRate4 = vat4Base;
            myrequest.PLUHash = pluHash;

            result = SendMessage(myrequest, out response);

            if (result <= FdmResultCode.RC_WARNING)
            {
                VscEventLabel = response.EventLabel;
                VscEventTicketCounter = response.InnerVSCTicketCounter;
                VscTotalTicketCounter = response.InnerVSCTotalTicketCounter;
                VscIdentificationNumber = response.VSCIdentificationNumber;
                VscTicketSignature = response.TicketSignature;
                CcProductionNumber = response.FDMUniqueProductionNumber;

                // The date is formatted with a fixed four-digit-year, month, day pattern joined by
                // hyphens, independent of culture; the time uses the default TimeSpan format such
                // as 09:30:15.
                HashAndSignDate = response.Date.ToString("yyyy-MM-dd");
                HashAndSignTime = response.TimePeriod.ToString();
            }
            return result;
        }

        public FdmResultCode SendPinCode(int pin)
        {
            _log.Empty();
            _log.Debug("SendPinCode");

            if (_channel == null)
            {
                _log.Error("Invalid port");
                return FdmResultCode.RC_E_INVALID_PORT;
            }

            FdmSendPinCodeResponse response;
            FdmResultCode result;

            var myrequest = new FdmSendPinCodeRequest();

            myrequest.PINCode = pin;

            result = SendMessage(myrequest, out response);

            if (result <= FdmResultCode.RC_WARNING)
            {
                CcProductionNumber = response.FDMUniqueProductionNumber;
                VscIdentificationNumber = response.VSCIdentificationNumber;
            }

            return result;
        }

        public FdmResultCode OverviewStatistics()
        {
            _log.Empty();
            _log.Debug("OverviewStatistics");
            if (_channel == null)
            {
                _log.Error("Invalid port");
                return FdmResultCode.RC_E_INVALID_PORT;
            }

            FdmOverviewStatisticsResponse response;

            var result = SendMessage(new FdmOverviewStatisticsRequest(), out response);

            if (result <= FdmResultCode.RC_WARNING)
            {
                // ToShortDateString follows the current culture, so these strings differ in layout
                // between machines.
                OverviewStatisticsData.DateMostRecentErrorMessage = response.DateMostRecentErrorMessage.ToShortDateString();
                OverviewStatisticsData.DateMostRecentTransaction = response.DateMostRecentTransaction.ToShortDateString();
                OverviewStatisticsData.DateOldestErrorMessage = response.DateOldestErrorMessage.ToShortDateString();
                OverviewStatisticsData.DateOldestTransaction = response.DateOldestTransaction.ToShortDateString();
                OverviewStatisticsData.DateRealTimeClock = response.DateRealTimeClock.ToShortDateString();
                CcProductionNumber = response.FDMUniqueProductionNumber;
                OverviewStatisticsData.LatestVSCIdentificationNumber = response.LatestVSCIdentificationNumber;
                OverviewStatisticsData.ProductionNumberLastConnectedCashRegister = response.ProductionNumberLastConnectedCashRegister;
                OverviewStatisticsData.TimeRealTimeClock = response.TimeRealTimeClock.ToString();
                OverviewStatisticsData.TotalDumpsPort3 = response.TotalDumpsPort3;
            }
            return result;
        }

        public FdmResultCode TransactionDataInternalMemory(
            string transactionDate,
            int transactionIndex)
        {
            _log.Empty();
            _log.Debug("TransactionDataInternalMemory");

            if (_channel == null)
            {
                _log.Error("Invalid port");
                return FdmResultCode.RC_E_INVALID_PORT;
            }

            FdmTransactiondataInternalMemoryResponse response;
            DateTime date;
            try
            {
                // Unlike HashAndSign and LoggedErrorMessages, a bad date here is turned into
                // RC_E_ILLEGAL_PARAMETER instead of an exception.
                date = ParseDate(transactionDate);
            }
            catch (Exception)
            {
                _log.Error(string.Format("Invalid date parameter: {0}", transactionDate));
                return FdmResultCode.RC_E_ILLEGAL_PARAMETER;
            }

            var myrequest = new FdmTransactiondataInternalMemoryRequest()
            {
                DateOfTheTransaction = date,
                IndexOfTheTransaction = transactionIndex
            };
            var result = SendMessage(myrequest, out response);

            if (result <= FdmResultCode.RC_WARNING)
            {
                TransactionDataInternalMemoryData.DateOfTheTransaction = response.DateOfTheTransaction.ToShortDateString();
                CcProductionNumber = response.FDMUniqueProductionNumber;
                TransactionDataInternalMemoryData.IndexOfTheTransaction = response.IndexOfTheTransaction;
                TransactionDataInternalMemoryData.NumberOfTransactionsOnThisDate = response.NumberOfTransactionsOnThisDate;
                TransactionDataInternalMemoryData.TransactionData = response.TransactionData;
            }

            return result;
        }

        public FdmResultCode LoggedErrorMessages(
            string errorDate,
            int errorIndex)
        {
            _log.Empty();
            _log.Debug("LoggedErrorMessages");
            if (_channel == null)
            {
                _log.Error("Invalid port");
                return FdmResultCode.RC_E_INVALID_PORT;
            }

            FdmLoggedErrorMessagesResponse response;
            FdmResultCode result;
            var myrequest = new FdmLoggedErrorMessagesRequest();

            myrequest.DateOfLoggedError = ParseDate(errorDate);
            // The index is sent as its decimal text, so 7 becomes "7"; errorDate is parsed without
            // a try and a malformed one throws out of this method.
            myrequest.IndexOfLoggedError = errorIndex.ToString();

            result = SendMessage(myrequest, out response);

            if (result <= FdmResultCode.RC_WARNING)
            {
                LoggedErrorMessagesData.DateOfLoggedError = response.DateOfLoggedError.ToString();
                LoggedErrorMessagesData.IndexOfLoggedError = response.IndexOfLoggedError;

                CcProductionNumber = response.FDMUniqueProductionNumber;
                LoggedErrorMessagesData.LoggedError1 = response.LoggedError1;
                LoggedErrorMessagesData.LoggedError2 = response.LoggedError2;
                LoggedErrorMessagesData.LoggedError3 = response.LoggedError3;
                LoggedErrorMessagesData.TimeOfLoggedError = response.TimeOfLoggedError.ToString();
                LoggedErrorMessagesData.TotalNumberOfLoggedErrors = response.TotalNumberOfLoggedErrors;

            }
            return result;
        }

        public FdmResultCode LoggedDumpsPort3(
            int dumpIndex)
        {
            _log.Empty();
            _log.Debug("LoggedDumpsPort3");

            if (_channel == null)
            {
                _log.Error("Invalid port");
                return FdmResultCode.RC_E_INVALID_PORT;
            }

            FdmLoggedDumptsToPort3Response response;
            FdmResultCode result;

            var myrequest = new FdmLoggedDumptsToPort3Request();
            // The dump index is sent as decimal text in the request field named
            // IndexOfLoggedError.
            myrequest.IndexOfLoggedError = dumpIndex.ToString();

            result = SendMessage(myrequest, out response);

            if (result <= FdmResultCode.RC_WARNING)
            {
                LoggedDumpsToPort3Data.DateOfDumpToPort3 = response.DateOfDumpToPort3.ToShortDateString();
                LoggedDumpsToPort3Data.EndDateOfDumpPeriod = response.EndDateOfDumpPeriod.ToShortDateString();
                LoggedDumpsToPort3Data.IndexOfLoggedError = response.IndexOfLoggedError;
                CcProductionNumber = response.FDMUniqueProductionNumber;
                LoggedDumpsToPort3Data.StartDateOfDumpPeriod = response.StartDateOfDumpPeriod.ToShortDateString();
                LoggedDumpsToPort3Data.TimeOfDumpToPort3 = response.TimeOfDumpToPort3.ToString();
                LoggedDumpsToPort3Data.TotalNumberOfDumpsToPort3 = response.TotalNumberOfDumpsToPort3;
            }

            return result;
        }

        public FdmResultCode ElectronicJournalData(
            string EJData,
            string FileName)
        {
            _log.Empty();
            _log.Debug("ElectronicJournalData");

            if (_channel == null)
            {
                _log.Error("Invalid port");
                return FdmResultCode.RC_E_INVALID_PORT;
            }

            // Checked before encoding: 128 characters become 256 hex digits, the full width
            // FormatEJData pads to. A null EJData or FileName throws here.
            if (EJData.Length > 128)
            {
                _log.Error("EJ Data length > 128");
                return FdmResultCode.RC_E_ILLEGAL_PARAMETER;
            }

            if (FileName.Length > 12)
            {
                _log.Error("File name length > 12");
                return FdmResultCode.RC_E_ILLEGAL_PARAMETER;
            }

            // GetEJLength compares this string, so GetIdentity must have succeeded on this object
            // first.
            if (CcFirmwareVersion == null)
            {
                _log.Error("Firmware version unknown");
                return FdmResultCode.RC_E_FAILURE;
            }

            // The data is hex-encoded for every firmware version; only the declared length
            // differs, computed from the unencoded character count.
            string newEJData = FormatEJData(EJData);
            int newEJLength = GetEJLength(EJData.Length);

            FdmElectronicJournalResponse response;
            FdmResultCode result;

            var myrequest = new FdmElectronicJournalRequest();

            myrequest.Data = newEJData;
            myrequest.DataLength = newEJLength;
            myrequest.FileName = FileName;

            result = SendMessage(myrequest, out response);

            if (result <= FdmResultCode.RC_WARNING)
            {
                // Example: Error4 = 1 and Error5 = 41 give 141, ERR5_W_SD_CARD_90PERCENT_FULL.
                CcError4 = (FdmError4)response.Error4;
                CcError5 = (FdmError5)(response.Error4 * 100 + response.Error5);
                CcError6 = response.Error6;
            }

            return result;
        }

        private int GetEJLength(int EJlength)
        {
            // Culture-sensitive string comparison of the trimmed version against "1.0.5". For 10
            // input characters, firmware "1.0.4" gets 10 and "1.0.5" gets 20, matching the two hex
            // digits per character.
            if(string.Compare(CcFirmwareVersion.Trim(), C_VERSION_105) < 0)
            {
                // firmware < 1.0.5
                // old version takes length
                // new version takes 2 x length
                return EJlength;
            }
            return EJlength * 2;
        }

        private string FormatEJData(string EJData)
        {
            // sending EJData firmware version >= V1.05
            // high & low 4 bits must be seperated %F0%D0%A0%E0 >> F0 D0 A0 E0
            // convert to hex representation without the % symbol
            string sOutput = "";

            // Each character gives two uppercase hex digits, high nibble first, taken from its low
            // 8 bits only: "AB" (0x41, 0x42) becomes "4142". Bits above 0xFF are dropped.
            foreach (char nValue in EJData)
            {
                byte nValue1 = (byte)(nValue & 0x0F);
                byte nValue2 = (byte)((nValue & 0xF0) >> 4);
                sOutput += nValue2.ToString("X");
                sOutput += nValue1.ToString("X");
            }

            // fill with leading spaces to a length of 256 characters
            while (sOutput.Length < 256)
                sOutput = " " + sOutput;

            // The result is at least 256 characters, padded on the left with spaces, so "AB"
            // returns 252 spaces followed by "4142".
            return sOutput;
        }

        private DateTime ParseDate(string date)
        {
            try
            {
                // Expects yyyyMMdd digits at offsets 0, 4 and 6; characters after the eighth are
                // ignored. A short or null string, non-digits, or an impossible date throw.
                var year = int.Parse(date.Substring(0, 4));
                var month = int.Parse(date.Substring(4, 2));
                var day = int.Parse(date.Substring(6, 2));

                return new DateTime(year, month, day);
            }
            catch (Exception e)
            {
                _log.Error(string.Format("ParseDate Date={0} Error {1}", date, e.Message));
                // The error is logged and then rethrown, so each caller decides whether it becomes
                // a result code or leaves the method.
                throw;
            }
        }

        private TimeSpan ParseTime(string date)
        {
            try
            {
                // Reads HHmmss at offsets 0, 2 and 4, so "093015" becomes 9:30:15. TimeSpan
                // accepts hours above 23, meaning "250000" yields one day and one hour instead of
                // an error.
                var hour = int.Parse(date.Substring(0, 2));
                var minute = int.Parse(date.Substring(2, 2));
                var second = int.Parse(date.Substring(4, 2));
                return new TimeSpan(hour, minute, second);
            }
            catch (Exception e)
            {
                _log.Error(string.Format("ParseTime Date={0} Error {1}", date, e.Message));
                throw;
            }
        }
    }
}
