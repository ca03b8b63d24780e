/*
 * Responses add error fields of 1, 2 and 3 digits, which makes a 10-byte header. The status reply
 * 'S' adds an 11-character production number, for 21 bytes in total.
 */
namespace FennoLia.Messages
{
    public abstract class FdmResponse : FdmMessage
    {
        [FdmField(1, FdmFieldFormat.Numerical)]
        public int Error1;
        [FdmField(2, FdmFieldFormat.Numerical)]
        public int Error2;
        [FdmField(3, FdmFieldFormat.Numerical)]
        public int Error3;
        protected FdmResponse()
        {
            
        }
    }

    [FdmMessage('S')]
    public class FdmStatusResponse : FdmResponse
    {
        [FdmField(11, FdmFieldFormat.Alphanumeric)]
        public string FDMUniqueProductionNumber;
    }
}
