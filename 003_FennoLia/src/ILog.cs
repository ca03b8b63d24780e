/*
 * Logging abstraction with four text severity levels, Debug through Error.
 */
namespace FennoLia
{
    public interface ILog
    {
        void Debug(string text);
        void Info(string text);
        void Warning(string text);
        void Error(string text);
    }
}
