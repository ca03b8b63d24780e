/*
 * Sends one framed message over a serial port and returns the decoded reply. SendMessage stamps a
 * sequence number, then frames the serialized bytes as STX, data, ETX and a checksum byte,
 * resending until the port answers ACK. It then reads a framed reply, checks its checksum,
 * deserializes it and answers ACK or NACK. Open must be called before sending, and Dispose
 * releases the port. The sequence counter is advanced with Interlocked, and each call sets the
 * port's ReadTimeout itself.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Threading;
using FennoLia.Messages;

namespace FennoLia
{
    public class SerialMessageChannel : IDisposable
    {
        /// <summary>
        /// Values assigned to the port's ReadTimeout. The short inter-character value applies after
        /// the first byte of a reply, the ack value while waiting for ACK or NACK, and the response
        /// value while waiting for the start of a reply.
        /// </summary>
        private const int InterCharacterTimeout = 30;
        private const int AckTimeout = 300;
        private const int ResponseTimeout = 750;
        /// <summary>
        /// The send phase makes MaxRetries + 1 attempts (four), while the read phase makes
        /// MaxRetries attempts (three).
        /// </summary>
        private const int MaxRetries = 3;

        private ISerialPort _port;

        public ILog Log { get; set; }

        /// <summary>
        /// Incremented before use, so if Sequence is set to 41, the next message carries 42.
        /// </summary>
        private int _sequence;

        /** Sequence Number to use */
        public int Sequence
        {
            get { return _sequence; }
            set { _sequence = value; }
        }

        /// <summary>
        /// Both public constructors chain here, so Log starts as a DummyLog and logging calls work
        /// without setup.
        /// </summary>
        protected SerialMessageChannel()
        {
            Log = new DummyLog();
        }

        public SerialMessageChannel(ISerialPort port) : this()
        {
            _port = port;
        }

        public SerialMessageChannel(string portname) : this()
        {
            // The port is only created here; nothing is sent until Open succeeds.
            _port = new SerialPortWrapper(portname);
        }

        public void Open()
        {
            try
            {
                Log.Info("Open port");
                _port.Open();
            }
            catch (Exception e)
            {
                // Any failure is rethrown as FdmIOException with RC_E_COMM_ERROR, and the original
                // exception kept as the inner exception.
                Log.Error(string.Format("Could not open port. Error: {0} RersultCode:{1}", e.Message, FdmResultCode.RC_E_COMM_ERROR));
                var ex = new FdmIOException("Could not open port", e);
                ex.ResultCode = FdmResultCode.RC_E_COMM_ERROR;
                throw ex;
            }
        }

        public void Close()
        {
            try
            {
                _port.Close();
            }
            catch (Exception e)
            {
                // Failures are logged and swallowed, so Close never throws.
                Log.Error(string.Format("Could not close port. Error: {0}", e.Message));
            }
        }

        /// <summary>
        /// Example: if _sequence is 99, the increment gives 100 and the message gets 0; a value of
        /// 105 gives 5.
        /// </summary>
        private int GetNextSequence()
        {
            int seq = Interlocked.Increment(ref _sequence);
            // sequence must be in 0..99; thread safe
            return seq % 100;
        }

        public FdmResponse SendMessage(FdmMessage message)
        {
            if (message == null)
                throw new ArgumentNullException("message");

            // Set once before the retry loop, so every resend of this message carries the same
            // sequence number and only RetryCounter changes.
            message.SequenceNumber = GetNextSequence(); // get next Sequence from next available ID

            // Clears input waiting on the port before the first send, so bytes from an earlier
            // exchange are not read as this message's answer.
            _port.FlushInput();
            FdmSerializer serializer = new FdmSerializer();

            int i;
            // Runs MaxRetries + 1 attempts (0..3); the retry counter is written into the message,
            // so it is serialized again on each pass.
            for (i = 0; i <= MaxRetries; i++)
            {
                message.RetryCounter = i; // MSGCTR value

                // ask serializer to serialize the message
                byte[] data = serializer.Serialize(message);
                // The checksum covers only the serialized payload; STX and ETX are not included.
                // The receive side checks replies the same way.
                byte bcc = CalcBCC(data);

                string debugData = System.Text.Encoding.ASCII.GetString(data);
                Log.Debug("Send message '" + debugData + "' retry=" + i + " bcc=" + bcc);

                WriteControlCharacter(ControlCharacters.STX);
                _port.Write(data, 0, data.Length);
                WriteControlCharacter(ControlCharacters.ETX);
                WriteBCC(bcc);

                try
                {
                    _port.ReadTimeout = AckTimeout;
                    // Any byte other than ACK or NACK, or a timeout, falls through to the next
                    // attempt just as NACK does.
                    int response = _port.ReadByte();

                    if (response == (char)ControlCharacters.ACK)
                    {
                        Log.Debug("Got ACK");
                        break;
                    }

                    if (response == (char)ControlCharacters.NACK)
                    {
                        Log.Debug("Got NACK");
                        continue;
                    }

                    Log.Debug("Got unexpected: " + response);
                }
                catch (TimeoutException)
                {
                    Log.Debug("Send message timeout");
                }
                catch (InvalidOperationException ioe)
                {
                    // A closed or unusable port ends the call at once with RC_EX_PORT_CLOSED,
                    // without further retries.
                    FdmIOException fdmex = new FdmIOException(ioe.Message, ioe);
                    fdmex.ExtendedResult = FdmExtendedResult.RC_EX_PORT_CLOSED;
                    throw fdmex;
                }
            }

            // The loop counter only passes MaxRetries when no attempt received an ACK, because ACK
            // leaves the loop with a break.
            if (i > MaxRetries)
            {
                Log.Debug("Send message MaxRetries exceeded");
                // Raised after four attempts without ACK, so no reply is read for this message.
                FdmIOException ioe = new FdmIOException();
                ioe.ResultCode = FdmResultCode.RC_E_COMM_ERROR;
                throw ioe;
            }

            // because the Hash and Sign sequence takes a lot of time, we may receive an acknowledgment
            // before having received the ACK of our message
            // -> for that reason, we jump in the next loop at 1

            byte[] msg;
            // Allows MaxRetries read attempts (1..3), and each failed attempt sends a NACK to ask
            // for the response again.
            for (i = 1; i <= MaxRetries; i++)
            {
                // A new buffer on each attempt, so bytes from a failed read never mix with the
                // next one.
                var ms = new MemoryStream();

                _port.ReadTimeout = ResponseTimeout;
                // Bytes before the first STX are dropped. Example: incoming 06 02 'A' 'B' 03
                // leaves "AB" in the buffer, and the next byte is read as the checksum.
                bool firstStx = false;
                byte bcc;
                try
                {
                    int b;
                    do
                    {
                        b = _port.ReadByte();

                        // after the first byte, the shorter inter-character timeout applies
                        _port.ReadTimeout = InterCharacterTimeout;

                        // invalid
                        if (b < 0)
                            break;

                        if (b == (char) ControlCharacters.STX)
                        {
                            firstStx = true;
                        }
                        else if (firstStx && b != (char) ControlCharacters.ETX)
                        {
                            ms.WriteByte((byte)b);
                        }

                    } while (b != (char) ControlCharacters.ETX);

                    // the BCC is sent after the ETX
                    bcc = (byte)_port.ReadByte();
                }
                catch (TimeoutException)
                {
                    Log.Debug("Read response timeout");
                    // NACK asks the other side to resend; the loop then waits again with the full
                    // response timeout.
                    WriteControlCharacter(ControlCharacters.NACK);
                    continue;
                }
                catch (InvalidOperationException ioe)
                {
                    FdmIOException fdmex = new FdmIOException(ioe.Message, ioe);
                    fdmex.ExtendedResult = FdmExtendedResult.RC_EX_PORT_CLOSED;
                    throw fdmex;
                }

                ms.Flush();
                msg = ms.ToArray();

                string debugData = System.Text.Encoding.ASCII.GetString(msg);
                Log.Debug("Received data " + debugData);

                // A correct frame yields the same value as the received byte; see CalcBCC for a
                // worked example.
                byte calcbcc = CalcBCC(msg);

                if (bcc != calcbcc)
                {
                    Log.Debug("BCC not equal (got " + bcc + " vs calculated " + calcbcc + "), sending NAK");
                    WriteControlCharacter(ControlCharacters.NACK);
                    continue;
                }

                try
                {
                    FdmResponse response = serializer.DeserializeResponse(msg);
                    Log.Debug("Deserialized response '" + response.Identifier + "', sending ACK");
                    // ACK is sent only after deserialization succeeds, so a reply that cannot be
                    // decoded is answered with NACK instead. Exceptions other than
                    // CalnoTroException leave without sending either.
                    WriteControlCharacter(ControlCharacters.ACK);
                    return response;
                }
                catch (CalnoTroException)
                {
                    Log.Debug("Deserialize exception, sending NAK");
                    WriteControlCharacter(ControlCharacters.NACK);
                    continue;
                }
            }

            // Reached after three reads that timed out, failed the checksum or failed to
            // deserialize.
            FdmIOException noResponseEx = new FdmIOException("No valid response received within " + MaxRetries + " tries");
            noResponseEx.ResultCode = FdmResultCode.RC_E_COMM_ERROR;
            throw noResponseEx;
        }

        /// <summary>
        /// ASCII control codes; NACK uses 0x15, the ASCII NAK code.
        /// </summary>
        public enum ControlCharacters
        {
            STX = 0x02,
            ETX = 0x03,
            ACK = 0x06,
            NACK = 0x15,
            LF = 0x0A
        }

        private void WriteControlCharacter(ControlCharacters c)
        {
            _port.Write(new byte[] {(byte) c}, 0, 1);
        }

        private void WriteBCC(byte bcc)
        {
            _port.Write(new byte[] {bcc}, 0, 1);
        }

        /// <summary>
        /// Returns the two's complement of the byte sum, so the data bytes plus the checksum add to
        /// 0 modulo 256. Example: "AB" sums to 0x41 + 0x42 = 131; 131 XOR 255 = 124, plus 1 gives
        /// 125, and 131 + 125 = 256, which is 0 mod 256. Empty data gives 0.
        /// </summary>
        public static byte CalcBCC(byte[] data)
        {
            int bcc = 0;

            foreach (byte b in data)
            {
                bcc = (bcc + b) & 0xFF;
            }

            bcc = ((bcc ^ 0xFF) + 1) & 0xFF;

            return (byte) bcc;
        }

        public void Dispose()
        {
            // The port is disposed only if it implements IDisposable. _port is then null, so the
            // channel cannot be used after Dispose.
            if (_port is IDisposable)
            {
                ((IDisposable)_port).Dispose();
            }
            _port = null;
        }
    }
}
