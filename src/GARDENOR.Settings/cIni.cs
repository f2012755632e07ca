/*
 * Reads and writes a Windows INI file through the kernel32 private-profile functions, with the
 * path fixed at construction and passed to every call. Getters hand section, key and default
 * straight to Win32 and shape the result into a string, integer, boolean, name list or key/value
 * table. The two list readers copy a UTF-16 buffer out of unmanaged memory and split it on null
 * characters. Every typed write goes through WriteString, which flushes the system's cached copy
 * of the file right after writing.
 */
using System.Runtime.InteropServices;
using System.Text;
using Microsoft.VisualBasic;

namespace GARDENOR
{
    
    public class cIni
    {
        /// <summary>
        /// Copies the value, or lpDefault when the key is missing, into the buffer and returns the
        /// number of characters copied, not counting the terminating null.
        /// </summary>
        [DllImport("kernel32.dll", SetLastError = true, CharSet = CharSet.Unicode)]
        private static extern int GetPrivateProfileStringW(
            string lpApplicationName,
            string lpKeyName,
            string lpDefault,
            StringBuilder lpReturnedString,
            int nSize,
            string lpFileName);
        /// <summary>
        /// Win32 deletes the key when lpString is null and the whole section when lpKeyName is
        /// null.
        /// </summary>
        [DllImport("kernel32.dll", SetLastError = true, CharSet = CharSet.Unicode)]
        private static extern int WritePrivateProfileStringW(
            string lpApplicationName,
            string lpKeyName,
            string lpString,
            string lpFileName);

        [DllImport("kernel32.dll", SetLastError = true, CharSet = CharSet.Unicode)]
        private static extern int GetPrivateProfileIntW(
            string lpApplicationName,
            string lpKeyName,
            int nDefault,
            string lpFileName);

        /// <summary>
        /// Takes ints in place of strings so that passing 0 marshals null pointers; with all three
        /// null, Windows flushes its cached copy of the file to disk.
        /// </summary>
        [DllImport("kernel32.dll", SetLastError = true, CharSet = CharSet.Unicode)]
        private static extern int WritePrivateProfileStringW(
            int lpApplicationName,
            int lpKeyName,
            int lpString,
            string lpFileName);

        /// <summary>
        /// lpString is an int so that 0 passes a null pointer.
        /// </summary>
        [DllImport("kernel32.dll", SetLastError = true, CharSet = CharSet.Unicode)]
        private static extern int WritePrivateProfileSectionW(
            string lpApplicationName,
            int lpString,
            string lpFileName);

        /// <summary>
        /// Fills the buffer with section names, each ending in a null and the list ending in a
        /// second null. nSize is counted in characters, and the return value leaves out that last
        /// null.
        /// </summary>
        [DllImport("kernel32.dll", SetLastError = true, CharSet = CharSet.Unicode)]
        private static extern int GetPrivateProfileSectionNamesW(
            nint lpReturnedString,
            int nSize,
            string lpFileName);

        /// <summary>
        /// Fills the buffer with the section's "key=value" lines in the same null-separated,
        /// double-null-ended layout as the section-name list.
        /// </summary>
        [DllImport("kernel32.dll", SetLastError = true, CharSet = CharSet.Unicode)]
        private static extern int GetPrivateProfileSectionW(
            string lpAppName,
            nint lpReturnedString,
            int nSize,
            string lpFileName);


        private string strFilename;
        public bool Unicode;

        /// <summary>
        /// The name is handed to Win32 unchanged, and Windows looks up a name without a full path
        /// in the Windows directory.
        /// </summary>
        public cIni(string Filename)
        {
            Unicode = true;
            strFilename = Filename;
        }

        public string FileName
        {
            get
            {
                return strFilename;
            }
        }

        // Returns an array of Strings representing the various sections present in an ini file
        public string[] GetSections()
        {
            int SectionCount;
            nint SectAlloc;
            int Ret;
            string[] SectArray;

            // ANSI = 65534
            // Unicode = 131070

            var SectBuilder = new StringBuilder(32767);

            // Allocate the necessary memory
            SectAlloc = Marshal.AllocHGlobal(65534);
            // Get the sections
            Ret = GetPrivateProfileSectionNamesW(SectAlloc, 32767, strFilename);
            // Are there any sections?
            if (Ret == 0)
            {
                // A file without sections gives null rather than an empty array.
                Marshal.FreeHGlobal(SectAlloc);
                return null;
            }

            // Copy the information from unmanaged to managed memory
            for (int i = 0; i < Ret; i++)
                SectBuilder.Append((char)Marshal.ReadInt16(SectAlloc, i * 2));
            // Ret counts the null after the last name but not the final one. For sections A and B
            // the buffer is "A\0B\0\0" and Ret is 4, so the copy is "A\0B\0".
            Marshal.FreeHGlobal(SectAlloc);

            // Show parsed section names
            // Each name finishes with a NULL character
            // (a double NULL indicates the end)
            // Remove the last NULL character from the
            // output and split the items along the NULLs.
            SectBuilder.Remove(SectBuilder.Length - 1, 1);
            // After the trailing null is removed, "A\0B\0" becomes "A\0B", which splits into
            // exactly the names.
            SectionCount = 0;

            string[] Lines = SectBuilder.ToString().Split('\0');
            foreach (string Line in Lines)
            {
                // Counts every piece of the split, empty ones included, so the array can be larger
                // than the number of names.
                SectionCount += 1;
            }

            // No need to return Nothing if the split line contains no sections
            SectArray = new string[SectionCount];
            SectionCount = 0;

            string[] SectLines = SectBuilder.ToString().Split('\0');
            foreach (string Line in SectLines)
            {
                // Empty pieces are skipped, so any extra slots at the end of the array stay null.
                if (!string.IsNullOrEmpty(Line))
                {
                    SectArray[SectionCount] = Line;
                    SectionCount += 1;
                }
            }

            return SectArray;
        }


        private string MakeUnicode(string instr)
        {
            byte[] rawBytes = Encoding.Default.GetBytes(instr);
            byte[] buildBytes = Encoding.Convert(Encoding.Default, Encoding.Unicode, rawBytes);
            string ReturnStr = Encoding.ASCII.GetString(buildBytes);
            return instr;
        }

        public string GetString(string Section, string Key, string Default)
        {
            int retVal = 0;
            // Win32 truncates values longer than 255 characters to fit this 256-character buffer.
            var Buffer = new StringBuilder(256);

            string strValue = "";

            retVal = GetPrivateProfileStringW(Section, Key, Default, Buffer, Buffer.Capacity, strFilename);
            // A key that is present but empty gives ""; a missing key gives Default through Win32,
            // unless Default is empty.
            if (retVal > 0)
            {
                strValue = Strings.Left(Buffer.ToString(), retVal);
            }

            return strValue;
        }

        public int GetInteger(string Section, string Key, int Default)
        {
            return GetPrivateProfileIntW(Section, Key, Default, strFilename);
        }

        public bool GetBoolean(string Section, string Key, bool Default)
        {
            // Default is encoded as -1 or 0, matching what WriteBoolean stores. Any nonzero number
            // in the file reads as true.
            return !(GetPrivateProfileIntW(Section, Key, Default ? -1 : 0, strFilename) == 0);
        }

        public void WriteString(string Section, string Key, string Value)
        {
            WritePrivateProfileStringW(Section, Key, Value, strFilename);
            // Flushing here makes the change reach the file before the method returns.
            Flush();
        }

        public void WriteInteger(string Section, string Key, int Value)
        {
            WriteString(Section, Key, Value.ToString());
            Flush();
        }

        public void WriteBoolean(string Section, string Key, bool Value)
        {
            // A boolean is stored as the text "-1" or "0".
            WriteString(Section, Key, (Value ? -1 : 0).ToString());
            Flush();
        }

        private void Flush()
        {
            WritePrivateProfileStringW(0, 0, 0, strFilename);
        }

        public void EraseSection(string Section)
        {
            WritePrivateProfileSectionW(Section, 0, strFilename);
        }

        public string[,] GetSection(string Section)
        {
            nint SectAlloc;
            int Ret;

            // ANSI = 65534
            // Unicode = 131070

            var SectBuilder = new StringBuilder(32767);

            // Allocate the necessary memory
            SectAlloc = Marshal.AllocHGlobal(65534);
            // Get the section entries
            Ret = GetPrivateProfileSectionW(Section, SectAlloc, 32767, strFilename);

            // Copy the information from unmanaged to managed memory
            for (int i = 0; i < Ret; i++)
                SectBuilder.Append((char)Marshal.ReadInt16(SectAlloc, i * 2));
            Marshal.FreeHGlobal(SectAlloc);

            // Show parsed keys and values
            // Each name finishes with a NULL character
            // (a double NULL indicates the end)
            // Remove the last NULL character from the
            // output and split the items along the NULLs.
            if (SectBuilder.Length > 0)
            {
                // Same trailing-null handling as in GetSections. An empty section or a missing
                // section both give null from the else branch.
                SectBuilder.Remove(SectBuilder.Length - 1, 1);
                int equalSignPos;
                int entryCount = 0;

                // Count the number of lines
                string[] keyLines = SectBuilder.ToString().Split('\0');
                foreach (string keyLine in keyLines)
                {
                    entryCount += 1;
                }

                // Has one row per split piece, so rows for lines without '=' stay null at the end.
                string[,] keyArray = new string[entryCount, 2];
                entryCount = 0;


                // Assign the entries in the Lines array to the 2D array
                string[] Lines = SectBuilder.ToString().Split('\0');
                foreach (string line in Lines)
                {
                    // Splits at the first '=' only, so a value may contain '='. For example,
                    // "Path=a=b" gives key "Path" and value "a=b".
                    equalSignPos = line.IndexOf("=");
                    if (equalSignPos > -1)
                    {
                        string key = line.Substring(0, equalSignPos);
                        string value = line.Substring(equalSignPos + 1);
                        keyArray[entryCount, 0] = key;
                        keyArray[entryCount, 1] = value;
                        entryCount += 1;
                    }
                }

                return keyArray;
            }
            else
            {
                return null;
            }
        }
    }
}
