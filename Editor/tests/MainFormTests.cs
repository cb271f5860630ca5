/*
 * Checks that MainForm, shown modally, reports the case mode of the radio button ticked before OK,
 * and returns Cancel when cancelled.
 */
using System.Windows.Forms;

public class MainFormTests
{
	public void EachRadioButtonStandsForItsCaseMode()
	{
		string[] radios = { "upperButton", "lowerButton", "wordsButton", "firstLetterButton" };
		CaseMode[] modes = { CaseMode.Upper, CaseMode.Lower, CaseMode.Words, CaseMode.FirstLetter };
		// Backwards, so that each mode differs from the one picked before and from the default.
		for (int i = radios.Length - 1; i >= 0; i--) {
			MainForm dialog = new MainForm();
			TestRunner.Field<RadioButton>(dialog, radios[i]).Checked = true;
			TestRunner.AnswerNextDialog("OK");
			// ShowDialog returns once the queued OK answer clicks the button.
			TestRunner.CheckEqual(DialogResult.OK, dialog.ShowDialog());
			TestRunner.CheckEqual(modes[i], dialog.caseMode);
		}
		MainForm cancelled = new MainForm();
		TestRunner.AnswerNextDialog("Cancel");
		TestRunner.CheckEqual(DialogResult.Cancel, cancelled.ShowDialog());
	}
}
