using System;
using System.IO;
using System.IO.Ports;

namespace FennoLia
{
    /// <summary>
    /// Thin SerialPort adapter: 19200 baud, 8N1, no handshake. The last write is also copied into
    /// a memory buffer.
    /// </summary>
    internal class SerialPortWrapper : ISerialPort, IDisposable
    {
        private readonly SerialPort _port;
        private readonly MemoryStream _debugBuffer = new MemoryStream();

        public SerialPortWrapper(string portname)
        {
            var port = new SerialPort(portname, 19200, Parity.None, 8, StopBits.One);
            port.Handshake = Handshake.None;
            _port = port;
        }

        public void Open()
        {
            _port.Open();
            // Discards stale bytes left in the input buffer before the first exchange; guarded
            // because Mono's ReadExisting blocks until a byte arrives when nothing is waiting.
            FlushInput();
        }

        public void Close()
        {
            _port.Close();
        }

        public void Write(byte[] buff, int offset, int length)
        {
            _port.Write(buff, offset, length);
            _debugBuffer.SetLength(0);
            _debugBuffer.Write(buff, offset, length);
        }

        public void Read(byte[] buff, int offset, int length)
        {
            // SerialPort.Read may return fewer bytes than asked, so it reads until all have come.
            while (length > 0)
            {
                int count = _port.Read(buff, offset, length);
                offset += count;
                length -= count;
            }
        }

        public int ReadByte()
        {
            // Blocks up to ReadTimeout and throws TimeoutException when it expires.
            return _port.ReadByte();
        }

        public int ReadTimeout
        {
            get
            {
                return _port.ReadTimeout;
            }
            set
            {
                _port.ReadTimeout = value;
            }
        }

        public void FlushInput()
        {
            if (_port.BytesToRead > 0)
                _port.ReadExisting();
        }

        public void Dispose()
        {
            _port.Dispose();
        }
    }
}
