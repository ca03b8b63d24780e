/*
 * Defines the exception family used by the serializer: an abstract base with a public
 * FdmResultCode field, and internal, serialize, data and I/O subclasses that only forward the
 * standard Exception constructors. FdmSerializer.Serialize rethrows FdmInternalException unchanged
 * and wraps any other failure in an FdmSerializeException whose ResultCode it sets to
 * RC_E_ILLEGAL_PARAMETER. Deserialize wraps every failure in an FdmDataException.
 */
using System;
using System.Runtime.Serialization;

namespace FennoLia
{
    public abstract class CalnoTroException : Exception
    {
        /// <summary>
        /// Keeps the enum's default value unless the thrower assigns it, because no constructor
        /// here sets it.
        /// </summary>
        public FdmResultCode ResultCode;
        protected CalnoTroException()
        {
            
        }
        protected CalnoTroException(string message) : base(message) { }
        protected CalnoTroException(string message, Exception innerException) : base(message, innerException) { }
        /// <summary>
        /// Rebuilds the message from SerializationInfo; the public ResultCode field is not restored
        /// here.
        /// </summary>
        protected CalnoTroException(SerializationInfo info, StreamingContext context) : base(info, context) { }
    }

    public class FdmInternalException : CalnoTroException
    {
        public FdmInternalException()
        {
            
        }
        public FdmInternalException(string message) : base(message) { }
        public FdmInternalException(string message, Exception innerException) : base(message, innerException) { }
        public FdmInternalException(SerializationInfo info, StreamingContext context) : base(info, context) { }
    }

    public class FdmSerializeException : CalnoTroException
    {
        public FdmSerializeException()
        {
            
        }
        public FdmSerializeException(string message) : base(message) { }
        public FdmSerializeException(string message, Exception innerException) : base(message, innerException) { }
        public FdmSerializeException(SerializationInfo info, StreamingContext context) : base(info, context) { }
    }

    public class FdmDataException : CalnoTroException
    {
        public FdmDataException()
        {
            
        }

        public FdmDataException(string message) : base(message) { }
        public FdmDataException(string message, Exception innerException) : base(message, innerException) { }
        public FdmDataException(SerializationInfo info, StreamingContext context) : base(info, context) { }
    }

    public class FdmIOException : CalnoTroException
    {
        /// <summary>
        /// No constructor sets this extra detail; it is assigned by whoever throws.
        /// </summary>
        public FdmExtendedResult ExtendedResult;
        public FdmIOException()
        {
            
        }

        public FdmIOException(string message) : base(message) { }
        public FdmIOException(string message, Exception innerException) : base(message, innerException) { }
        public FdmIOException(SerializationInfo info, StreamingContext context) : base(info, context) { }
    }
}
