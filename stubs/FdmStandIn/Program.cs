// Stand-in for the fiscal data module (FDM) device, for test runs and the example only.
// It opens one end of a serial line (a socat pty), reads STX payload ETX BCC frames, answers
// ACK (NACK on a bad BCC), then sends its answer frame and resends it on a NACK. Every answer
// is computed from the request: counters that count, the clock's date and time, a signature
// derived from the request data, a PIN check, transactions kept from earlier H requests and a
// journal file written for J. Usage: FdmStandIn <port> <pin> [journal folder]
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.IO.Ports;
using System.Linq;
using System.Security.Cryptography;
using System.Text;

class FdmStandIn
{
    const byte STX = 0x02, ETX = 0x03, ACK = 0x06, NACK = 0x15;
    const string ProductionNumber = "FDM00000042";
    const string VscId = "VSC00000000007";
    const string Firmware = "1.0.5";

    readonly SerialPort _port;
    readonly int _pin;
    readonly string _journalFolder;
    readonly Dictionary<string, int> _labelCounters = new Dictionary<string, int>();
    int _totalCounter;
    string _lastRcrs = "";
    readonly List<KeyValuePair<DateTime, string>> _transactions = new List<KeyValuePair<DateTime, string>>();
    readonly List<string> _errors = new List<string>();   // yyyyMMddHHmmss + e1 e2 e3
    byte[] _lastAnswer;
    string _lastSeq;

    FdmStandIn(string port, int pin, string journalFolder)
    {
        _port = new SerialPort(port, 19200, Parity.None, 8, StopBits.One) { Handshake = Handshake.None };
        _pin = pin;
        _journalFolder = journalFolder;
    }

    static int Main(string[] args)
    {
        if (args.Length < 2)
        {
            Console.Error.WriteLine("usage: FdmStandIn <port> <pin> [journal folder]");
            return 2;
        }
        var device = new FdmStandIn(args[0], int.Parse(args[1]), args.Length > 2 ? args[2] : Directory.GetCurrentDirectory());
        device.Run();
        return 0;
    }

    void Run()
    {
        _port.Open();
        _port.ReadTimeout = SerialPort.InfiniteTimeout;
        Console.WriteLine("FDM stand-in listening on " + _port.PortName);
        while (true)
        {
            int b = _port.ReadByte();
            if (b == NACK && _lastAnswer != null)
                Send(_lastAnswer);
            else if (b == ACK)
                _lastAnswer = null;
            else if (b == STX)
                HandleFrame();
        }
    }

    void HandleFrame()
    {
        var payload = new List<byte>();
        int b;
        while ((b = _port.ReadByte()) != ETX)
            payload.Add((byte)b);
        byte bcc = (byte)_port.ReadByte();
        if (bcc != Bcc(payload))
        {
            Console.WriteLine("bad BCC, NACK");
            _port.Write(new[] { NACK }, 0, 1);
            return;
        }
        _port.Write(new[] { ACK }, 0, 1);
        string request = Encoding.ASCII.GetString(payload.ToArray());
        string seq = request.Substring(1, 2);
        // A repeated request (same sequence, higher retry counter) gets the same answer again.
        if (request[3] != '0' && seq == _lastSeq && _lastAnswer != null)
        {
            Send(_lastAnswer);
            return;
        }
        _lastSeq = seq;
        _lastAnswer = Encoding.ASCII.GetBytes(Answer(request));
        Console.WriteLine("request " + request.Substring(0, Math.Min(request.Length, 60)).TrimEnd());
        Send(_lastAnswer);
    }

    void Send(byte[] data)
    {
        var frame = new List<byte> { STX };
        frame.AddRange(data);
        frame.Add(ETX);
        frame.Add(Bcc(data));
        _port.Write(frame.ToArray(), 0, frame.Count);
    }

    static byte Bcc(IEnumerable<byte> data)
    {
        int sum = data.Aggregate(0, (s, x) => (s + x) & 0xFF);
        return (byte)((0x100 - sum) & 0xFF);
    }

    static string N(long value, int width) { return value.ToString(CultureInfo.InvariantCulture).PadLeft(width, '0'); }
    static string A(string value, int width) { return (value ?? "").PadLeft(width); }
    static string D(DateTime value) { return value.ToString("yyyyMMdd", CultureInfo.InvariantCulture); }
    static string T(DateTime value) { return value.ToString("HHmmss", CultureInfo.InvariantCulture); }

    static DateTime ParseDate(string text)
    {
        return DateTime.ParseExact(text, "yyyyMMdd", CultureInfo.InvariantCulture);
    }

    string Answer(string request)
    {
        char id = request[0];
        string body = request.Substring(4);
        string head = id + request.Substring(1, 2) + "0";
        string errors = "0" + "00" + "000";
        string rest;
        DateTime now = DateTime.Now;
        switch (id)
        {
            case 'S':
                rest = A(ProductionNumber, 11);
                break;
            case 'I':
                rest = A(ProductionNumber, 11) + Firmware.PadLeft(20) + "1" + A(VscId, 14) + N(101, 3);
                break;
            case 'P':
                if (int.Parse(body.Substring(0, 5)) == _pin)
                    errors = "0" + "01" + "000";
                else
                {
                    errors = "2" + "04" + "000";
                    _errors.Add(D(now) + T(now) + "204");
                }
                rest = A(ProductionNumber, 11) + A(VscId, 14);
                break;
            case 'H':
                rest = HashAndSign(body, now);
                break;
            case 'O':
                rest = Overview(now);
                break;
            case 'T':
                rest = Transaction(body, ref errors);
                break;
            case 'E':
                rest = LoggedError(body, ref errors);
                break;
            case 'D':
                // No dumps to port 3 are ever made here: a warning "no record" with a total of 0.
                errors = "1" + "03" + "000";
                rest = A(ProductionNumber, 11) + N(long.Parse(body.Substring(0, 6)), 6) + N(0, 6) + D(now) + T(now) + D(now) + D(now);
                break;
            case 'J':
                return head + errors + Journal(body);
            default:
                errors = "2" + "06" + "000";
                rest = "";
                break;
        }
        return head + errors + rest;
    }

    string HashAndSign(string body, DateTime now)
    {
        // date 8, time 6, user 11, rcrs 14, ticket 6, event label 2, total and 4 x (rate, base), PLU hash 40
        string label = body.Substring(45, 2).Trim();
        _lastRcrs = body.Substring(25, 14).Trim();
        int counter;
        _labelCounters.TryGetValue(label, out counter);
        _labelCounters[label] = ++counter;
        _totalCounter++;
        string signature;
        using (var sha = SHA1.Create())
            signature = BitConverter.ToString(sha.ComputeHash(Encoding.ASCII.GetBytes(body))).Replace("-", "");
        _transactions.Add(new KeyValuePair<DateTime, string>(ParseDate(body.Substring(0, 8)), body.TrimEnd()));
        return A(ProductionNumber, 11) + A(VscId, 14) + D(now) + T(now) + A(label, 2) + N(counter, 9) + N(_totalCounter, 9) + signature;
    }

    string Overview(DateTime now)
    {
        var dates = _transactions.Select(t => t.Key).DefaultIfEmpty(now.Date).ToList();
        var errorDates = _errors.Select(e => ParseDate(e.Substring(0, 8))).DefaultIfEmpty(now.Date).ToList();
        return A(ProductionNumber, 11) + D(dates.Min()) + D(dates.Max()) + D(errorDates.Min()) + D(errorDates.Max())
            + N(0, 6) + D(now) + T(now) + A(_lastRcrs, 14) + A(VscId, 14);
    }

    string Transaction(string body, ref string errors)
    {
        DateTime date = ParseDate(body.Substring(0, 8));
        int index = int.Parse(body.Substring(8, 6));
        var onDate = _transactions.Where(t => t.Key == date).Select(t => t.Value).ToList();
        string data = "";
        if (index >= 1 && index <= onDate.Count)
            data = onDate[index - 1];
        else
            errors = "1" + "03" + "000";
        return A(ProductionNumber, 11) + D(date) + N(index, 6) + N(onDate.Count, 6) + A(data, 784);
    }

    string LoggedError(string body, ref string errors)
    {
        DateTime date = ParseDate(body.Substring(0, 8));
        int index = int.Parse(body.Substring(8, 6));
        var onDate = _errors.Where(e => e.StartsWith(D(date))).ToList();
        string entry = D(date) + "000000" + "000000";
        if (index >= 1 && index <= onDate.Count)
            entry = onDate[index - 1];
        else
            errors = "1" + "03" + "000";
        return A(ProductionNumber, 11) + entry.Substring(0, 8) + entry.Substring(8, 6) + N(index, 6) + N(onDate.Count, 6)
            + N(long.Parse(entry.Substring(14, 1)), 1) + N(long.Parse(entry.Substring(15, 2)), 2) + N(long.Parse("0" + entry.Substring(17)), 3);
    }

    string Journal(string body)
    {
        // data length 3 (hex digits to take), file name 12, data 256 (hex digits, right-aligned)
        int length = int.Parse(body.Substring(0, 3));
        string fileName = body.Substring(3, 12).Trim();
        string hex = body.Substring(15).Trim();
        hex = hex.Substring(0, Math.Min(length, hex.Length));
        var text = new StringBuilder();
        for (int i = 0; i + 1 < hex.Length; i += 2)
            text.Append((char)Convert.ToByte(hex.Substring(i, 2), 16));
        try
        {
            File.AppendAllText(Path.Combine(_journalFolder, fileName), text.ToString(), Encoding.GetEncoding("iso-8859-1"));
            return "0" + "00" + "000";
        }
        catch (Exception)
        {
            return "2" + "43" + "000";
        }
    }
}
