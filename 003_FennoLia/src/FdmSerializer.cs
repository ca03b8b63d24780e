/*
 * Converts FdmMessage objects to and from fixed-width ASCII records. GetSerializationFields builds
 * each type's layout from its public instance fields that carry FdmFieldAttribute, base class
 * first, so every record starts with the FdmMessage header. Serialize passes each field to a
 * format-specific writer that appends to one MemoryStream. Deserialize takes the first byte as the
 * identifier, asks Factory for a matching instance of T, then reads the same layout back from byte
 * 0. Fields of length 0 are skipped in both directions.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection;
using System.Text;
using FennoLia.Messages;

namespace FennoLia
{
    public class FdmSerializer
    {
        /// <summary>
        /// Shared by every serializer built with the parameterless constructor; Deserialize uses
        /// Factory to map an identifier byte to a message type.
        /// </summary>
        public readonly static FdmMessageFactory DefaultFactory = new FdmMessageFactory();

        public FdmMessageFactory Factory { get; set; }

        public FdmSerializer()
        {
            Factory = DefaultFactory;
        }

        /// <summary>
        /// Recurses to the top of the hierarchy before adding a class's own fields, so base fields
        /// come first. For FdmStatusResponse this gives the three FdmMessage fields, then the three
        /// FdmResponse fields, then FDMUniqueProductionNumber, for a total of 4 + 6 + 11 = 21
        /// bytes. Within one class, byte positions follow the order GetFields returns.
        /// </summary>
        protected IEnumerable<FieldInfo> GetSerializationFields(Type type)
        {
            var result = new List<FieldInfo>();
            if (type.BaseType != typeof(object))
            {
                result.AddRange(GetSerializationFields(type.BaseType));
            }
            var fields = type.GetFields(BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.Instance | BindingFlags.GetField);
            foreach (var field in fields)
            {
                if (Attribute.IsDefined(field, typeof(FdmFieldAttribute)))
                {
                    result.Add(field);
                }
            }
            return result;
        }

        /// <summary>
        /// The record length is the sum of the field widths. For example, FdmStatusRequest with
        /// SequenceNumber 5 and RetryCounter 0 becomes the 4 bytes "S050".
        /// </summary>
        public byte[] Serialize(FdmMessage message)
        {
            if (message == null)
            {
                throw new ArgumentNullException("message");
            }
            try
            {
                var ms = new MemoryStream();
                var fields = GetSerializationFields(message.GetType());
                foreach (var fieldInfo in fields)
                {
                    // Index 0 always exists, because GetSerializationFields returns only fields
                    // that carry the attribute.
                    var fieldAttribute = (FdmFieldAttribute)fieldInfo.GetCustomAttributes(typeof(FdmFieldAttribute), true)[0];
                    if (fieldAttribute.Length == 0)
                    {
                        continue;
                    }
                    var value = fieldInfo.GetValue(message);
                    switch(fieldAttribute.FieldFormat)
                    {
                    case FdmFieldFormat.AlphanumericEJ:
                        SerializeAlphaNumericEJ(ms, value, fieldAttribute.Length);
                        break;
                    case FdmFieldFormat.Alphanumeric:
                        SerializeAlphaNumeric(ms, value, fieldAttribute.Length);
                        break;
                    case FdmFieldFormat.Numerical:
                        SerializeNumerical(ms, value, fieldAttribute.Length, fieldAttribute.Precision);
                        break;
                    case FdmFieldFormat.NumericalHS:
                        SerializeNumericalHS(ms, value, fieldAttribute.Length, fieldAttribute.Precision);
                        break;
                    case FdmFieldFormat.NumericalSpace:
                        SerializeNumericalSpace(ms, value, fieldAttribute.Length, fieldAttribute.Precision);
                        break;
                    case FdmFieldFormat.Date:
                        // Date and Time have fixed widths; any other declared length is reported
                        // as an FdmInternalException.
                        if (fieldAttribute.Length != 8)
                        {
                            throw new FdmInternalException("Date must be length 8");
                        }
                        SerializeDate(ms, value);
                        break;
                    case FdmFieldFormat.Time:
                        if (fieldAttribute.Length != 6)
                        {
                            throw new FdmInternalException("Time must be length 6");
                        }
                        SerializeTime(ms, value);
                        break;
                    default:
                        throw new FdmInternalException();
                    }
                }
                return ms.ToArray();
            }
            catch(FdmInternalException)
            {
                // Rethrows layout errors as they are, so the general handler below does not wrap
                // them.
                throw;
            }
            catch(Exception ex)
            {
                // Wraps any other failure, such as an overlong value or a Convert format error,
                // keeping the cause as the inner exception.
                var serEx = new FdmSerializeException("Serializer error", ex);
                serEx.ResultCode = FdmResultCode.RC_E_ILLEGAL_PARAMETER;
                throw serEx;
            }
        }

        /// <summary>
        /// Left-justifies: the text comes first and spaces fill the rest, so "AB" in width 5 gives
        /// "AB   ". A null value becomes the empty string and is written as all spaces.
        /// </summary>
        private void SerializeAlphaNumericEJ(MemoryStream stream, object value, int length)
        {
            string str = Convert.ToString(value);
            // if str.Length < length -> add whitespaces to the end
            if (str.Length > length)
            {
                throw new FdmDataException("AlphaNumeric value is longer than field's max length");
            }
            var buff = Encoding.ASCII.GetBytes(str);
            stream.Write(buff, 0, Math.Min(buff.Length, length));
            if (buff.Length < length)
            {
                stream.Write(Encoding.ASCII.GetBytes(new String(' ', length - buff.Length)), 0, length - buff.Length);
            }
        }

        /// <summary>
        /// Writes year, month and day as 4 + 2 + 2 digits through the right-justifying writer.
        /// </summary>
        private void SerializeDate(MemoryStream ms, object value)
        {
            if (value == null)
            {
                throw new ArgumentNullException("value");
            }
            if (!(value is DateTime))
            {
                throw new ArgumentException("value is not DateTime");
            }
            var date = (DateTime)value;
            string result = date.ToString("yyyyMMdd");
            SerializeAlphaNumeric(ms, result, 8);
        }

        /// <summary>
        /// Formats the hours, minutes and seconds components with two digits each, so 9 h 5 min 7 s
        /// gives "090507".
        /// </summary>
        private void SerializeTime(MemoryStream ms, object value)
        {
            if (value == null)
            {
                throw new ArgumentNullException("value");
            }
            if (!(value is TimeSpan))
            {
                throw new ArgumentException("value is not TimeSpan");
            }
            var time = (TimeSpan)value;
            string result = time.ToString("hhmmss");
            SerializeAlphaNumeric(ms, result, 6);
        }

        /// <summary>
        /// Right-justifies: spaces come first, so "AB" in width 5 gives "   AB". Deserialization
        /// trims spaces on both ends, so either padding reads back the same text.
        /// </summary>
        protected virtual void SerializeAlphaNumeric(Stream stream, object value, int length)
        {
            string str = Convert.ToString(value);
            if (str.Length > length)
            {
                throw new FdmDataException("AlphaNumeric value is longer than field's max length");
            }
            var buff = Encoding.ASCII.GetBytes(str);
            if (buff.Length < length)
            {
                stream.Write(Encoding.ASCII.GetBytes(new String(' ', length - buff.Length)), 0, length - buff.Length);
            }
            stream.Write(buff, 0, Math.Min(buff.Length, length));
        }

        /// <summary>
        /// Scales by 10^precision and rounds, then ensures at least three digits and pads on the
        /// left with spaces. For example, 7 in width 6 gives "   007", and 1.5 with precision 2
        /// gives "   150".
        /// </summary>
        protected virtual void SerializeNumericalHS(Stream stream, object value, int length, int precision)
        {
            double num = Convert.ToDouble(value);
            if (precision > 0)
            {
                num = num*Math.Pow(10, precision);
            }
            num = Math.Round(num);

            string result = Convert.ToString(num);
            // The width check runs on the unpadded text, including any minus sign.
            if (result.Length > length)
            {
                throw new FdmDataException("Numerical value is longer than field's max length");
            }
            if(result == "0" || result == "")
            {
                result = "000";
            }
            else
            {
                // The digits are padded after a minus sign: -5 becomes "-005".
                while (result.TrimStart('-').Length < 3)
                {
                    result = result.Insert(result.StartsWith("-") ? 1 : 0, "0");
                }
            }
            var buff = Encoding.ASCII.GetBytes(result);
            if (buff.Length < length)
            {
                stream.Write(Encoding.ASCII.GetBytes(new String(' ', length - buff.Length)), 0, length - buff.Length);
            }
            stream.Write(buff, 0, Math.Min(buff.Length, length));
        }
        
        /// <summary>
        /// Pads on the left with '0' to the full width, so 5 in width 2 gives "05", and 12.34 with
        /// precision 2 in width 5 gives "01234".
        /// </summary>
        protected virtual void SerializeNumerical(Stream stream, object value, int length, int precision)
        {
            double num = Convert.ToDouble(value);
            if (precision > 0)
            {
                num = num * Math.Pow(10, precision);
            }
            // Math.Round rounds halves to even, so 0.125 at precision 2 (12.5) is written as 12.
            num = Math.Round(num);

            string result = Convert.ToString(num);
            if (result.Length > length)
            {
                throw new FdmDataException("Numerical value is longer than field's max length");
            }
            // The zeros go after a minus sign: -42 in width 5 becomes "-0042".
            if (num < 0)
            {
                result = "-" + result.Substring(1).PadLeft(length - 1, '0');
            }
            var buff = Encoding.ASCII.GetBytes(result);
            if (buff.Length < length)
            {
                stream.Write(Encoding.ASCII.GetBytes(new String('0', length - buff.Length)), 0,
                             length - buff.Length);
            }
            stream.Write(buff, 0, Math.Min(buff.Length, length));
        }

        /// <summary>
        /// Uses the same scaling and rounding but adds no minimum digit count, so 7 in width 4
        /// gives "   7".
        /// </summary>
        protected virtual void SerializeNumericalSpace(Stream stream, object value, int length, int precision)
        {
            double num = Convert.ToDouble(value);
            if (precision > 0)
            {
                num = num*Math.Pow(10, precision);
            }
            num = Math.Round(num);

            string result = Convert.ToString(num);
            if (result.Length > length)
            {
                throw new FdmDataException("Numerical value is longer than field's max length");
            }
            var buff = Encoding.ASCII.GetBytes(result);
            if (buff.Length < length)
            {
                stream.Write(Encoding.ASCII.GetBytes(new String(' ', length - buff.Length)), 0, length - buff.Length);
            }
            stream.Write(buff, 0, Math.Min(buff.Length, length));
        }

        public FdmRequest DeserializeRequest(byte[] message)
        {
            return Deserialize<FdmRequest>(message);
        }

        public FdmResponse DeserializeResponse(byte[] message)
        {
            return Deserialize<FdmResponse>(message);
        }
        /// <summary>
        /// Extra bytes after the last field are not read. Every failure, including a layout error,
        /// surfaces as an FdmDataException with the cause as the inner exception.
        /// </summary>
        public virtual T Deserialize<T>(byte[] message) where T : FdmMessage
        {
            if (message == null)
            {
                throw new ArgumentNullException("message");
            }
            if (message.Length < 1)
            {
                throw new ArgumentException("Message empty");
            }
            try
            {
                // This byte selects the type and is also the first field, Identifier, which is
                // read again from position 0 below.
                char id = Encoding.ASCII.GetChars(message, 0, 1)[0];
                var instance = Factory.CreateInstance<T>(id);
                var ms = new MemoryStream(message);
                var fields = GetSerializationFields(instance.GetType());
                foreach (var fieldInfo in fields)
                {
                    var fieldAttribute = (FdmFieldAttribute)fieldInfo.GetCustomAttributes(typeof(FdmFieldAttribute), true)[0];
                    if (fieldAttribute.Length == 0)
                    {
                        continue;
                    }
                    var buff = new byte[fieldAttribute.Length];
                    // MemoryStream.Read returns fewer bytes only at the end of the buffer, so a
                    // short count means the record is truncated.
                    if (ms.Read(buff, 0, fieldAttribute.Length) < fieldAttribute.Length)
                    {
                        throw new FdmDataException("Message shorter than its layout");
                    }
                    object value;
                    switch (fieldAttribute.FieldFormat)
                    {
                    case FdmFieldFormat.Date:
                        if (fieldAttribute.Length != 8)
                        {
                            throw new FdmInternalException("Date must be length 8");
                        }
                        value = DeserializeDate(buff);
                        break;
                    case FdmFieldFormat.Time:
                        if (fieldAttribute.Length != 6)
                        {
                            throw new FdmInternalException("Time must be length 6");
                        }
                        value = DeserializeTime(buff);
                        break;
                    case FdmFieldFormat.Alphanumeric:
                    case FdmFieldFormat.AlphanumericEJ:
                        value = DeserializeAlphaNumeric(buff);
                        break;
                    case FdmFieldFormat.Numerical:
                    case FdmFieldFormat.NumericalHS:
                    case FdmFieldFormat.NumericalSpace:
                        // Converts the long or double to the field's own type, e.g. int or string;
                        // the parse allows the leading spaces of the space-padded formats.
                        value = Convert.ChangeType(DeserializeNumerical(buff, fieldAttribute.Precision),
                                                   fieldInfo.FieldType);
                        break;
                    default:
                        throw new FdmInternalException();
                    }
                    // Also writes the readonly Identifier field, using the byte received.
                    fieldInfo.SetValue(instance, value);
                }
                return instance;
            }
            catch (Exception ex)
            {
                throw new FdmDataException("Deserialization failed", ex);
            }
        }

        /// <summary>
        /// Reads fixed offsets after trimming spaces. An all-space or non-digit field makes the
        /// parse or the DateTime constructor throw.
        /// </summary>
        private DateTime DeserializeDate(byte[] buff)
        {
            string str = DeserializeAlphaNumeric(buff);
            int y = Int32.Parse(str.Substring(0, 4));
            int m = Int32.Parse(str.Substring(4, 2));
            int d = Int32.Parse(str.Substring(6, 2));
            return new DateTime(y, m, d);
        }

        /// <summary>
        /// Splits the text into hours, minutes and seconds, so "090507" gives 9:05:07.
        /// </summary>
        private TimeSpan DeserializeTime(byte[] buff)
        {
            string str = DeserializeAlphaNumeric(buff);
            int h = Int32.Parse(str.Substring(0, 2));
            int m = Int32.Parse(str.Substring(2, 2));
            int s = Int32.Parse(str.Substring(4, 2));
            return new TimeSpan(h, m, s);
        }
        
        /// <summary>
        /// Int64.Parse accepts surrounding spaces and a leading minus, so all three numeric formats
        /// read back. With a precision above 0 the result is a double, so "01234" at precision 2
        /// gives 12.34; otherwise it is a long.
        /// </summary>
        private object DeserializeNumerical(byte[] buff, int precision)
        {
            double value = Int64.Parse(Encoding.ASCII.GetString(buff));
            if (precision > 0)
            {
                value = value/Math.Pow(10, precision);
                return value;
            }
            return Convert.ToInt64(value);
        }

        private string DeserializeAlphaNumeric(byte[] buff)
        {
            return Encoding.ASCII.GetString(buff).Trim(' ');
        }
    }
}
