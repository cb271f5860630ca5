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
		InitializeComponent();
	}

    protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
	{
		// Closing is cancelled and the window is only hidden, so outputBox keeps its text for the
		// next showing.
		e.Cancel=true;
		Hide();
		base.OnClosing (e);
	}

	/// <summary>Both buttons wait while the compiler runs.</summary>
	public void BeginBuild()
	{
		button1.Enabled = false;
		button2.Enabled = false;
	}

	public void EndBuild()
	{
		button1.Enabled = true;
		button2.Enabled = true;
	}

	private void button1_Click(object sender, System.EventArgs e)
	{
		Hide();
	}

	private void button2_Click(object sender, System.EventArgs e)
	{
		Clipboard.SetText(outputBox.Text);
	}
}
