using System.Windows.Forms;

/// <summary>
/// The split panes of MainForm2: the trees beside the tabs, and the contents tree over the index.
/// </summary>
public class SplitPanelHost : SplitContainer
{
}
