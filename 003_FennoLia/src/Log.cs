/*
 * Appends timestamped, level-tagged lines to a file opened for appending with read-write sharing,
 * and drops entries less severe than LogLevel. Open closes any file already open before opening
 * the new one, and Close and Dispose release it. Writes made while no file is open are ignored.
 * Each entry is flushed to disk before Write returns.
 */
using System;
using System.Globalization;
using System.IO;

namespace FennoLia
{
    public class Log : IDisposable, ILog
    {
        private FileStream _file;
        public FdmLogLevel LogLevel;

        public void Open(string filename)
        {
            if (_file != null)
            {
                Close();
            }
            _file = File.Open(filename, FileMode.Append, FileAccess.Write, FileShare.ReadWrite);
        }

        public void Close()
        {
            if (_file != null)
            {
                _file.Close();
            }
            _file = null;
        }

        protected virtual void Write(FdmLogLevel logLevel, string text)
        {
            // Relies on the enum order of FdmLogLevel: higher values are less severe, so entries
            // above LogLevel are dropped; the blank separator always passes.
            if (logLevel > LogLevel && logLevel != FdmLogLevel.LOG_EMPTY)
            {
                return;
            }
            if (_file == null)
            {
                return;
            }
            // Seeks to the end before each entry, because the sharing mode lets other writers
            // append to the file too.
            _file.Seek(0, SeekOrigin.End);
            string sLevel = "";
            switch(logLevel)
            {
            case FdmLogLevel.LOG_ERROR:
                sLevel = "ERROR";
                break;
            case FdmLogLevel.LOG_WARNING:
                sLevel = "WARNING";
                break;
            case FdmLogLevel.LOG_INFO:
                sLevel = "INFO";
                break;
            case FdmLogLevel.LOG_DEBUG:
                sLevel = "DEBUG";
                break;
            case FdmLogLevel.LOG_EMPTY:
                // The writers are flushed rather than disposed, because disposing a StreamWriter
                // would also close _file.
                var writer = new StreamWriter(_file);
                writer.WriteLine("");
                writer.Flush();
                _file.Flush(true);
                return;
            }
            var sw = new StreamWriter(_file);
            // Uses the invariant culture for the timestamp, so the format is the same on every
            // locale.
            sw.WriteLine("{0} {1}: {2}", DateTime.Now.ToString(CultureInfo.InvariantCulture), sLevel, text);
            sw.Flush();
            _file.Flush(true);
        }

        public void Debug(string text)
        {
            Write(FdmLogLevel.LOG_DEBUG, text);
        }

        public void Info(string text)
        {
            Write(FdmLogLevel.LOG_INFO, text);
        }

        public void Warning(string text)
        {
            Write(FdmLogLevel.LOG_WARNING, text);
        }

        public void Error(string text)
        {
            Write(FdmLogLevel.LOG_ERROR, text);
        }

        /// <summary>
        /// Writes a blank line whatever LogLevel is, with no timestamp or tag.
        /// </summary>
        public void Empty()
        {
            Write(FdmLogLevel.LOG_EMPTY, "");
        }

        public void Dispose()
        {
            Close();
        }
    }
}
