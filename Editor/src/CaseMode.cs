/// <summary>How the change-case dialog (MainForm) rewrites the titles of the selected nodes.</summary>
public enum CaseMode
{
	Upper,
	Lower,
	Words,
	FirstLetter
}
