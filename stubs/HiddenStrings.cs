// Stand-in for the program's hidden string table (StringTable, used by the Visual Basic program)
// and a.y (used by GARDENOR.cLanguage). The encoded table is not in the source and is not decoded
// here: each call returns the id as invariant text (-584140454 -> "-584140454"), so keys, sections
// and names built from it stay distinct and the same on every write and read.
using System.Globalization;

public static class StringTable
{
    public static string GetString(int id) { return id.ToString(CultureInfo.InvariantCulture); }
    public static string mv(int id) { return id.ToString(CultureInfo.InvariantCulture); }
    public static string Decode(int id) { return id.ToString(CultureInfo.InvariantCulture); }
}

public static class a
{
    public static string y(int id) { return id.ToString(CultureInfo.InvariantCulture); }
}
