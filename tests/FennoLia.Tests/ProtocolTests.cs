using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using FennoLia.Messages;
using Xunit;

namespace FennoLia.Tests
{
    [FdmMessage('X')]
    public class BadDateRequest : FdmRequest
    {
        [FdmField(7, FdmFieldFormat.Date)]
        public DateTime When;
    }

    [FdmMessage('Y')]
    public class BadTimeRequest : FdmRequest
    {
        [FdmField(4, FdmFieldFormat.Time)]
        public TimeSpan When;
    }

    [FdmMessage('Z')]
    public class AmountRequest : FdmRequest
    {
        [FdmField(5, FdmFieldFormat.Numerical)]
        public int Amount;
    }

    /// <summary>
    /// A serial port that answers from a script: each entry is what the device sends after the
    /// next write of a control character, a byte array that ReadByte hands out, or nothing
    /// (ReadByte times out).
    /// </summary>
    public class ScriptedPort : ISerialPort
    {
        private readonly Queue<byte> _input = new Queue<byte>();
        public readonly List<byte> Written = new List<byte>();
        public int ReadTimeout { get; set; }
        public int Flushes;

        public void Feed(params byte[] bytes) { foreach (var b in bytes) _input.Enqueue(b); }
        public void Open() { }
        public void Close() { }
        public void Write(byte[] buff, int offset, int length) { Written.AddRange(buff.Skip(offset).Take(length)); }
        public void Read(byte[] buff, int offset, int length) { throw new NotSupportedException(); }
        public int ReadByte()
        {
            if (_input.Count == 0)
                throw new TimeoutException();
            return _input.Dequeue();
        }
        public void FlushInput() { Flushes++; }
    }

    public class ProtocolTests
    {
        private const byte STX = 2, ETX = 3, ACK = 6, NACK = 0x15;

        private static string Text(byte[] data) { return Encoding.ASCII.GetString(data); }

        private static byte[] Frame(string payload, byte? bcc = null)
        {
            var data = Encoding.ASCII.GetBytes(payload);
            return new[] { STX }.Concat(data).Concat(new[] { ETX, bcc ?? SerialMessageChannel.CalcBCC(data) }).ToArray();
        }

        [Fact]
        public void BccIsTheTwosComplementOfTheSum()
        {
            Assert.Equal(0x7D, SerialMessageChannel.CalcBCC(Encoding.ASCII.GetBytes("AB")));
            Assert.Equal(0, SerialMessageChannel.CalcBCC(new byte[0]));
            Assert.Equal(1, SerialMessageChannel.CalcBCC(new byte[] { 0xFF }));
        }

        [Fact]
        public void SerializerWritesEachFieldFormat()
        {
            var request = new FdmHashAndSignRequest
            {
                SequenceNumber = 7, RetryCounter = 1,
                TicketDate = new DateTime(2024, 1, 31), TicketTimePeriod = new TimeSpan(9, 30, 5),
                UserId = "123", RCRSProductionNumber = "RCRS1", TicketNumber = 42, EventLabel = "NS",
                TotalAmountTicket = 12.345, VATRate1 = 21, VATTaxBaseRate1 = 0.05, VATRate2 = 0,
                PLUHash = "H"
            };
            string text = Text(new FdmSerializer().Serialize(request));
            string expected = "H071" + "20240131" + "093005" + "00000000123" + "         RCRS1" + "    42" + "NS"
                + "       1234" + "2100" + "        005" + " 000" + "        000"
                + " 000" + "        000" + " 000" + "        000" + new string(' ', 39) + "H";
            Assert.Equal(expected, text);

            var ej = new FdmElectronicJournalRequest { DataLength = 4, FileName = "A.TXT", Data = "4142" };
            Assert.Equal("J000" + "004" + "       A.TXT" + "4142" + new string(' ', 252), Text(new FdmSerializer().Serialize(ej)));

            // A minus sign comes before the padding digits.
            request.TotalAmountTicket = -0.05;
            Assert.Contains("H071" + "20240131" + "093005" + "00000000123" + "         RCRS1" + "    42" + "NS" + "       -005",
                Text(new FdmSerializer().Serialize(request)));
            Assert.Equal("Z000-0042", Text(new FdmSerializer().Serialize(new AmountRequest { Amount = -42 })));
        }

        [Fact]
        public void SerializedRequestsReadBack()
        {
            var serializer = new FdmSerializer();
            var request = new FdmHashAndSignRequest
            {
                TicketDate = new DateTime(2024, 1, 31), RCRSProductionNumber = "RCRS1", TicketNumber = 42, EventLabel = "NR",
                TotalAmountTicket = -0.05, VATRate1 = 21, PLUHash = "H"
            };
            var back = (FdmHashAndSignRequest)serializer.DeserializeRequest(serializer.Serialize(request));
            Assert.Equal(42, back.TicketNumber);
            Assert.Equal(-0.05, back.TotalAmountTicket);
            Assert.Equal(21, back.VATRate1);
            var ej = (FdmElectronicJournalRequest)serializer.DeserializeRequest(serializer.Serialize(
                new FdmElectronicJournalRequest { DataLength = 4, FileName = "A.TXT", Data = "4142" }));
            Assert.Equal("4142", ej.Data);
            Assert.Equal(-42, ((AmountRequest)serializer.DeserializeRequest(serializer.Serialize(new AmountRequest { Amount = -42 }))).Amount);
        }

        [Fact]
        public void EachApiMemberHasADispIdOfItsOwn()
        {
            var ids = typeof(IFdmApi).GetMembers()
                .SelectMany(m => m.GetCustomAttributes(typeof(System.Runtime.InteropServices.DispIdAttribute), false))
                .Select(a => ((System.Runtime.InteropServices.DispIdAttribute)a).Value).ToList();
            Assert.Equal(ids.Count, ids.Distinct().Count());
        }

        [Fact]
        public void SerializerRefusesValuesThatDoNotFit()
        {
            var serializer = new FdmSerializer();
            var tooLong = Assert.Throws<FdmSerializeException>(() => serializer.Serialize(new FdmSendPinCodeRequest { PINCode = 123456 }));
            Assert.Equal(FdmResultCode.RC_E_ILLEGAL_PARAMETER, tooLong.ResultCode);
            Assert.IsType<FdmDataException>(tooLong.InnerException);
            Assert.Throws<FdmSerializeException>(() => serializer.Serialize(new FdmElectronicJournalRequest { FileName = "", Data = new string('A', 257) }));
            Assert.Throws<FdmSerializeException>(() => serializer.Serialize(new FdmHashAndSignRequest { PLUHash = new string('A', 41) }));
            Assert.Throws<FdmSerializeException>(() => serializer.Serialize(new FdmHashAndSignRequest { TotalAmountTicket = 1e9 }));
            Assert.Throws<FdmInternalException>(() => serializer.Serialize(new BadDateRequest()));
            Assert.Throws<FdmInternalException>(() => serializer.Serialize(new BadTimeRequest()));
        }

        [Fact]
        public void DeserializerPicksTheClassByIdentifierAndBase()
        {
            var serializer = new FdmSerializer();
            var response = serializer.DeserializeResponse(Encoding.ASCII.GetBytes("S120" + "1" + "03" + "007" + "FDM00000042"));
            var status = Assert.IsType<FdmStatusResponse>(response);
            Assert.Equal(12, status.SequenceNumber);
            Assert.Equal(1, status.Error1);
            Assert.Equal(3, status.Error2);
            Assert.Equal(7, status.Error3);
            Assert.Equal("FDM00000042", status.FDMUniqueProductionNumber);
            Assert.IsType<FdmStatusRequest>(serializer.DeserializeRequest(Encoding.ASCII.GetBytes("S120")));

            var identity = (FdmIdentificationResponse)serializer.DeserializeResponse(Encoding.ASCII.GetBytes(
                "I010" + "000000" + "FDM00000042" + "1.0.5".PadLeft(20) + "1" + "VSC00000000007" + "101"));
            Assert.Equal("1.0.5", identity.FdmFirmwareVersionNumber);
            Assert.Equal("101", identity.VscVersionNumber);

            Assert.Throws<FdmDataException>(() => serializer.DeserializeResponse(Encoding.ASCII.GetBytes("S1")));
            Assert.Throws<FdmDataException>(() => serializer.DeserializeResponse(Encoding.ASCII.GetBytes("S010" + "000000" + "FDM0000004")));
            Assert.Throws<FdmDataException>(() => serializer.DeserializeResponse(Encoding.ASCII.GetBytes("Q010000000")));
            Assert.Throws<FdmDataException>(() => serializer.DeserializeResponse(Encoding.ASCII.GetBytes("H010000000FDM0000004")));
            Assert.Throws<ArgumentException>(() => serializer.DeserializeResponse(new byte[0]));
        }

        private static readonly string StatusAnswer = "S010" + "000000" + "FDM00000042";

        [Fact]
        public void ChannelResendsAfterNackAndAnswersAResponseWithAck()
        {
            var port = new ScriptedPort();
            port.Feed(NACK, ACK);
            port.Feed(Frame(StatusAnswer));
            var channel = new SerialMessageChannel(port);
            var response = (FdmStatusResponse)channel.SendMessage(new FdmStatusRequest());
            Assert.Equal("FDM00000042", response.FDMUniqueProductionNumber);
            Assert.Equal(1, port.Flushes);
            var sent = port.Written.ToArray();
            Assert.Equal(Frame("S010").Concat(Frame("S011")).Concat(new[] { ACK }).ToArray(), sent);
            Assert.Equal(1, channel.Sequence);
        }

        [Fact]
        public void ChannelAsksAgainForAResponseWithABadBcc()
        {
            var port = new ScriptedPort();
            port.Feed(ACK);
            port.Feed(Frame(StatusAnswer, 0x00));
            port.Feed(Frame(StatusAnswer));
            var channel = new SerialMessageChannel(port) { Sequence = 99 };
            channel.SendMessage(new FdmStatusRequest());
            Assert.Equal(Frame("S000").Concat(new[] { NACK, ACK }).ToArray(), port.Written.ToArray());
        }

        [Fact]
        public void ChannelGivesUpAfterFourSilentAttempts()
        {
            var port = new ScriptedPort();
            var channel = new SerialMessageChannel(port);
            var ex = Assert.Throws<FdmIOException>(() => channel.SendMessage(new FdmStatusRequest()));
            Assert.Equal(FdmResultCode.RC_E_COMM_ERROR, ex.ResultCode);
            Assert.Equal(Enumerable.Range(0, 4).SelectMany(i => Frame("S01" + i)).ToArray(), port.Written.ToArray());

            // acknowledged, but no response comes: three NACKs ask for it, then it fails
            port = new ScriptedPort();
            port.Feed(ACK);
            ex = Assert.Throws<FdmIOException>(() => new SerialMessageChannel(port).SendMessage(new FdmStatusRequest()));
            Assert.Equal(FdmResultCode.RC_E_COMM_ERROR, ex.ResultCode);
            Assert.Equal(Frame("S010").Concat(new[] { NACK, NACK, NACK }).ToArray(), port.Written.ToArray());
        }
    }
}
