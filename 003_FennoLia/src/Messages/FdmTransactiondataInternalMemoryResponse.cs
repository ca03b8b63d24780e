/*
 * Reply 'T', 825 bytes: the header, production number, date, index and day count, then 784 bytes
 * of transaction data whose spaces are trimmed on reading.
 */
using System;

namespace FennoLia.Messages
{
    [FdmMessage('T')]
    public class FdmTransactiondataInternalMemoryResponse : FdmResponse
    {
        [FdmField(11, FdmFieldFormat.Alphanumeric)]
        public string FDMUniqueProductionNumber;
        [FdmField(8, FdmFieldFormat.Date)]
        public DateTime DateOfTheTransaction;
        [FdmField(6, FdmFieldFormat.Numerical)]
        public int IndexOfTheTransaction ;
        [FdmField(6, FdmFieldFormat.Numerical)]
        public int NumberOfTransactionsOnThisDate;
        [FdmField(784, FdmFieldFormat.Alphanumeric)]
        public string TransactionData;
    }
}
