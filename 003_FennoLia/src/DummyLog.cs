/*
 * An ILog whose four methods ignore their text, so calls to it write nothing.
 */
namespace FennoLia
{
    public class DummyLog : ILog
    {
        public void Debug(string text) { }

        #region Implementation of ILog

        public void Info(string text) { }

        public void Warning(string text) { }

        public void Error(string text) { }

        #endregion
    }
}
