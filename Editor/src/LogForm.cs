/*
 * Read-only build log window that hides instead of closing, so one instance and its text stay
 * alive, and whose buttons are locked between BeginBuild and EndBuild.
 */
using System.Windows.Forms;

public sealed partial class LogForm : System.Windows.Forms.Form
{
	private System.Windows.Forms.Button closeButton;
	public System.Windows.Forms.TextBox outputBox;
	private System.Windows.Forms.Button copyButton;

	public LogForm()
	{
		//
		// Required for Windows Form Designer support
		//
		InitializeComponent();
	}

    protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
	{
		e.Cancel=true;
		Hide();
		base.OnClosing (e);
	}

	/// <summary>Both buttons wait while the compiler runs.</summary>
	public void BeginBuild()
	{
		closeButton.Enabled = false;
		copyButton.Enabled = false;
	}

	/// <summary>
	/// Must follow BeginBuild, or both buttons stay disabled.
	/// </summary>
	public void EndBuild()
	{
		closeButton.Enabled = true;
		copyButton.Enabled = true;
	}

	private void closeButton_Click(object sender, System.EventArgs e)
	{
		Hide();
	}

	private void copyButton_Click(object sender, System.EventArgs e)
	{
		// Copies the whole log text, not only the selected part.
		Clipboard.SetText(outputBox.Text);
	}
}
