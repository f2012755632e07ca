using System.Text;

namespace GARDENOR.cLanguage
{
    /// <summary>
    /// The standard CRC-8 (polynomial 0x07, initial value 0) of a text, used as the key that
    /// scrambles language texts.
    /// </summary>
    public static class Crc8
    {
        public static byte ComputeChecksum(string sText)
        {
            byte crc = 0;
            foreach (byte b in Encoding.Default.GetBytes(sText))
            {
                crc ^= b;
                for (int i = 0; i < 8; i++)
                    crc = (byte)((crc & 0x80) != 0 ? (crc << 1) ^ 0x07 : crc << 1);
            }
            return crc;
        }
    }
}
