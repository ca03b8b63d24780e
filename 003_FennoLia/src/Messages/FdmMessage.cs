/*
 * Base of every message, defining the 4-byte header: a 1-character identifier, a 2-digit sequence
 * number and a 1-digit retry counter.
 */
using System;

namespace FennoLia.Messages
{
    public abstract class FdmMessage
    {
        [FdmField(1, FdmFieldFormat.Alphanumeric)]
        public readonly string Identifier;
        [FdmField(2, FdmFieldFormat.Numerical)]
        public int SequenceNumber;
        [FdmField(1, FdmFieldFormat.Numerical)]
        public int RetryCounter;
        /// <summary>
        /// Reads the attribute from the runtime type, so any concrete subclass without
        /// FdmMessageAttribute fails to construct with an InvalidOperationException.
        /// </summary>
        protected FdmMessage()
        {
            var attributes = GetType().GetCustomAttributes(typeof(FdmMessageAttribute), true);
            if (attributes.Length < 1)
            {
                throw new InvalidOperationException("FdmMessageAttribute not set");
            }
            Identifier = new string(((FdmMessageAttribute) attributes[0]).Identifier, 1);
        }
    }
}
