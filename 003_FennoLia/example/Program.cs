// Example: talks to an FDM on the given serial port through CalnoTro and prints what it answers.
// Usage: FennoLiaExample <port> [pin]
using System;
using FennoLia;

/// <summary>
/// Runs a fixed sequence of FDM calls through one CalnoTro object and prints one line per call with
/// its result code and the values that call filled in. Only a failed Open ends the run early; every
/// later call runs whatever the one before returned.
/// </summary>
class Program
{
    static void Show(string call, FdmResultCode result, string details)
    {
        // The name is padded to 30 characters and the result code to 22, both left-aligned, so the
        // detail texts all start in one column.
        Console.WriteLine("{0,-30} {1,-22} {2}", call, result, details);
    }

    static int Main(string[] args)
    {
        if (args.Length < 1)
        {
            Console.Error.WriteLine("usage: FennoLiaExample <port> [pin]");
            // Exit codes are 2 for a missing port and 1 when Open fails. Otherwise the exit code
            // is 0, even if later calls failed.
            return 2;
        }
        // A pin that isn't a whole number makes int.Parse throw before the port is opened. Without
        // a second argument, 1234 is sent.
        int pin = args.Length > 1 ? int.Parse(args[1]) : 1234;
        // This is year, month and day as eight digits. The same value dates the signed ticket and
        // picks the day for the transaction and error queries.
        string today = DateTime.Now.ToString("yyyyMMdd");
        // The using block disposes the object on every way out, including the early return after a
        // failed Open.
        using (var fdm = new CalnoTro())
        {
            var result = fdm.Open(args[0]);
            Show("Open " + args[0], result, "");
            if (result != FdmResultCode.RC_SUCCESS)
                return 1;

            result = fdm.GetIdentity();
            Show("GetIdentity", result, string.Format("FDM {0} firmware {1} protocol {2} VSC {3} version {4}",
                fdm.CcProductionNumber, fdm.CcFirmwareVersion, fdm.CcCommunicationProtocolVersion, fdm.VscIdentificationNumber, fdm.VscVersionNumber));
            result = fdm.CheckStatus();
            Show("CheckStatus", result, "FDM " + fdm.CcProductionNumber + " unit status " + fdm.LastUnitStatus);
            result = fdm.SendPinCode(pin);
            Show("SendPinCode", result, fdm.CcError2.ToString());

            result = fdm.HashAndSign(today, DateTime.Now.ToString("HHmmss"), "12345678901", "RCRS0000000001", 1, "NS",
                12.10f, 21f, 10f, 0f, 0f, 0f, 0f, 0f, 0f, "PLUHASH000000000000000000000000000000001");
            Show("HashAndSign", result, string.Format("signature {0} counter {1}/{2} label {3} at {4} {5}",
                fdm.VscTicketSignature, fdm.VscEventTicketCounter, fdm.VscTotalTicketCounter, fdm.VscEventLabel, fdm.HashAndSignDate, fdm.HashAndSignTime));

            result = fdm.OverviewStatistics();
            // Each data object is read right after its call, whether or not the call succeeded.
            var s = fdm.OverviewStatisticsData;
            Show("OverviewStatistics", result, string.Format("transactions {0}..{1} errors {2}..{3} dumps {4} clock {5} {6} last RCRS {7} VSC {8}",
                s.DateOldestTransaction, s.DateMostRecentTransaction, s.DateOldestErrorMessage, s.DateMostRecentErrorMessage,
                s.TotalDumpsPort3, s.DateRealTimeClock, s.TimeRealTimeClock, s.ProductionNumberLastConnectedCashRegister, s.LatestVSCIdentificationNumber));

            result = fdm.TransactionDataInternalMemory(today, 1);
            var t = fdm.TransactionDataInternalMemoryData;
            Show("TransactionDataInternalMemory", result, string.Format("{0} #{1} of {2}: {3}",
                t.DateOfTheTransaction, t.IndexOfTheTransaction, t.NumberOfTransactionsOnThisDate, t.TransactionData));

            result = fdm.LoggedErrorMessages(today, 1);
            var e = fdm.LoggedErrorMessagesData;
            Show("LoggedErrorMessages", result, string.Format("#{0} of {1} errors {2}/{3}/{4}",
                e.IndexOfLoggedError, e.TotalNumberOfLoggedErrors, e.LoggedError1, e.LoggedError2, e.LoggedError3));

            result = fdm.LoggedDumpsPort3(1);
            var d = fdm.LoggedDumpsToPort3Data;
            Show("LoggedDumpsPort3", result, string.Format("#{0} of {1}", d.IndexOfLoggedError, d.TotalNumberOfDumpsToPort3));

            result = fdm.ElectronicJournalData("Ticket 1 total 12.10", "JOURNAL.TXT");
            Show("ElectronicJournalData", result, string.Format("{0} {1} {2}", fdm.CcError4, fdm.CcError5, fdm.CcError6));

            Show("Close", fdm.Close(), "");
        }
        return 0;
    }
}
