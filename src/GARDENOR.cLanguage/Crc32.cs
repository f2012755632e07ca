namespace GARDENOR.cLanguage
{
    /// <summary>
    /// The standard CRC-32 (reflected polynomial 0xEDB88320, as in zip), used to turn a text
    /// identifier into its key.
    /// </summary>
    public static class Crc32
    {
        public static uint Compute(byte[] bytes)
        {
            uint crc = 0xFFFFFFFF;
            foreach (byte b in bytes)
            {
                crc ^= b;
                for (int i = 0; i < 8; i++)
                    crc = (crc & 1) != 0 ? (crc >> 1) ^ 0xEDB88320 : crc >> 1;
            }
            return ~crc;
        }
    }
}
