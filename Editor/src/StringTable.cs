// Stand-in for the program's string table. The code keeps its strings hidden behind
// GetString(id), and they are not to be recovered: this returns the id's own decimal digits and
// nothing else, so every label reads as its id and a job that needs one of the real strings (a
// file-dialog filter, a word of a file format, a pattern) cannot do its work here.
internal static class StringTable
{
	public static string GetString(int id)
	{
		return id.ToString(System.Globalization.CultureInfo.InvariantCulture);
	}
}
