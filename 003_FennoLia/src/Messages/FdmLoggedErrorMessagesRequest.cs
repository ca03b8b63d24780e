/*
 * Declares the 'E' request, which selects a logged error by an eight-character date and a
 * six-digit index.
 */
using System;
using FennoLia;

namespace FennoLia.Messages
{
    [FdmMessage('E')]
    public class FdmLoggedErrorMessagesRequest : FdmRequest
    {
        [FdmField(8, FdmFieldFormat.Date)]
        public DateTime DateOfLoggedError;

        [FdmField(6, FdmFieldFormat.Numerical)]
        public string IndexOfLoggedError;
    }
}
