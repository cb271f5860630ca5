/*
 * Modal case-change dialog: OK_Click turns the checked radio button into a CaseMode value stored
 * in caseMode.
 */
using System.Windows.Forms;

public sealed partial class MainForm : System.Windows.Forms.Form
{
	private System.Windows.Forms.GroupBox caseGroup;
	private System.Windows.Forms.RadioButton upperButton;
	private System.Windows.Forms.RadioButton lowerButton;
	private System.Windows.Forms.RadioButton wordsButton; 
	private System.Windows.Forms.RadioButton firstLetterButton;
	private System.Windows.Forms.Button OK;
	private System.Windows.Forms.Button Cancel;

	/// <summary>
	/// Set only by OK_Click, so cancelling leaves whatever value it held before.
	/// </summary>
	public CaseMode caseMode;
	
	public MainForm()
	{
		//
		// Required for Windows Form Designer support
		//
		InitializeComponent();
	}

	private void OK_Click(object sender, System.EventArgs e)
	{
		// The four buttons share one group box, so only one is checked; upperButton starts
		// checked, so Upper is the result if the user changes nothing.
		if (upperButton.Checked)
			caseMode = CaseMode.Upper;
		else if (lowerButton.Checked)
			caseMode = CaseMode.Lower;
		else if (wordsButton.Checked)
			caseMode = CaseMode.Words;
		else if (firstLetterButton.Checked)
			caseMode = CaseMode.FirstLetter;
	}
}
