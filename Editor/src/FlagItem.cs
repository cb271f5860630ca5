/// <summary>
/// One entry of the window-style flag lists: the text the list shows and the bits it stands for.
/// </summary>
public sealed class FlagItem
{
	private readonly string text;
	private readonly uint flag;

	public FlagItem(string text, uint flag)
	{
		this.text = text;
		this.flag = flag;
	}

	public uint GetFlag()
	{
		return flag;
	}

	public override string ToString()
	{
		return text;
	}
}
