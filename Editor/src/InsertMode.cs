/// <summary>How the replace-text dialog (ItemDialog) puts its text into the selected nodes' titles.</summary>
public enum InsertMode
{
	Replace,
	Append,
	Prepend,
	Overwrite
}
