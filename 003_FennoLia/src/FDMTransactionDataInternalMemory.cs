/*
 * A COM-visible record, exposed through IFDMTransactionDataInternalMemory, that holds one stored
 * transaction: its date as a string, its index, the count for that date and the transaction text.
 * The constructor sets numbers to 0 and strings to empty.
 */
using System.Runtime.InteropServices;

namespace FennoLia
{
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IFDMTransactionDataInternalMemory))]
    [ProgId("FennoLia.FDMTransactionDataInternalMemory")]
    [ComVisible(true)]
    [Guid("97537E12-19A1-4E1E-AD4C-AD6CE047A3E3")]
    public class FDMTransactionDataInternalMemory : IFDMTransactionDataInternalMemory
    {
        public string DateOfTheTransaction { get; set; }
        public int IndexOfTheTransaction { get; set; }
        public int NumberOfTransactionsOnThisDate { get; set; }
        public string TransactionData { get; set; }

        public FDMTransactionDataInternalMemory()
        {
            DateOfTheTransaction = "";
            IndexOfTheTransaction = 0;
            NumberOfTransactionsOnThisDate = 0;
            TransactionData = "";
        }
    }
}
