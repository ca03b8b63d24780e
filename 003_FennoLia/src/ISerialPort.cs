/*
 * Serial port abstraction offering open, close, byte-range write and read, single-byte read, a
 * read timeout and an input flush.
 */
namespace FennoLia
{
    public interface ISerialPort
    {
        void Open();
        void Close();
        void Write(byte[] buff, int offset, int length);
        void Read(byte[] buff, int offset, int length);
        int ReadByte();
        int ReadTimeout { get; set; }
        void FlushInput();   
    }   
}
