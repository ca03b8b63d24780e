/*
 * Tags a message class with the one-character identifier that the message factory matches when it
 * picks a type.
 */
using System;

namespace FennoLia
{
    [AttributeUsage(AttributeTargets.Class)]
    public class FdmMessageAttribute : Attribute
    {
        public char Identifier { get; private set; }

        public FdmMessageAttribute(char identifier)
        {
            Identifier = identifier;
        }
    }
}
