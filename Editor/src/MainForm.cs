using System.Windows.Forms;

public sealed partial class MainForm : System.Windows.Forms.Form
{
	private System.Windows.Forms.GroupBox proxies;
	private System.Windows.Forms.RadioButton IE;
	private System.Windows.Forms.RadioButton MS;
	private System.Windows.Forms.RadioButton Netscape; 
	private System.Windows.Forms.RadioButton Custom;
	private System.Windows.Forms.Button OK;
	private System.Windows.Forms.Button Cancel;

	/// <summary>
	/// Public so that code outside the form can read the case mode after the form closes.
	/// </summary>
	public CaseMode options;
	
	public MainForm()
	{
		//
		// Required for Windows Form Designer support
		//
		InitializeComponent();
	}

	private void OK_Click(object sender, System.EventArgs e)
	{
		if (IE.Checked)
			options = CaseMode.Upper;
		else if (MS.Checked)
			options = CaseMode.Lower;
		else if (Netscape.Checked)
			options = CaseMode.Words;
		else if (Custom.Checked)
			options = CaseMode.FirstLetter;
	}
}
