using System.Windows.Forms;

public sealed partial class LogForm : System.Windows.Forms.Form
{
	private System.Windows.Forms.Button button1;
	public System.Windows.Forms.TextBox outputBox;
	private System.Windows.Forms.Button button2;

	public LogForm()
	{
		//
		// Required for Windows Form Designer support
		//
		InitializeForm();
	}

    protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
	{
		// Closing is cancelled and the window is only hidden, so outputBox keeps its text for the
		// next showing.
		e.Cancel=true;
		Hide();
		base.OnClosing (e);
	}
}
