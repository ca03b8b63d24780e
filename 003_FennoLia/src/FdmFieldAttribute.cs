/*
 * Marks a public instance field for FdmSerializer, giving its fixed width in bytes, its text
 * format and an optional number of implied decimal places.
 */
using System;

namespace FennoLia
{
    [AttributeUsageAttribute(AttributeTargets.Field)]
    public class FdmFieldAttribute : Attribute
    {
        public FdmFieldFormat FieldFormat { get; private set; }
        public int Length { get; private set; }
        public int Precision { get; set; }

        public FdmFieldAttribute(int length, FdmFieldFormat fieldFormat)
        {
            Length = length;
            FieldFormat = fieldFormat;
            Precision = 0;
        }
    }
}
