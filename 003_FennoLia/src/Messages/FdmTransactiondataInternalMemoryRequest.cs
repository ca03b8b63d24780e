/*
 * Request 'T', 18 bytes: the header, the transaction date as yyyyMMdd, and a 6-digit transaction
 * index.
 */
using System;

namespace FennoLia.Messages
{
    [FdmMessage('T')]
    public class FdmTransactiondataInternalMemoryRequest : FdmRequest
    {
        [FdmField(8, FdmFieldFormat.Date)]
        public DateTime DateOfTheTransaction ;
        [FdmField(6, FdmFieldFormat.Numerical)]
       public int IndexOfTheTransaction ;
    }
}
