/*
 * Drives a shown MainForm2 through its private controls, reached by name with TestRunner.Field,
 * and checks what each user action leaves behind. The constructor shows the form and pumps
 * messages once before a test touches it. Each test then disposes the form itself, except the exit
 * test, which lets the form close. Modal dialogs are answered by queuing the answer with
 * TestRunner.AnswerNextDialog before the click that opens them, because that click does not return
 * until the dialog closes. Expected captions and titles are compared as literal strings, not built
 * from the form.
 */
using System;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;

public class MainForm2Tests
{
	/// <summary>
	/// TestRunner creates a new instance of this class for each test method, so every test starts
	/// from a newly built editor.
	/// </summary>
	private readonly MainForm2 form = new MainForm2();

	public MainForm2Tests()
	{
		form.Show();
		// Pumps the queued messages once so the form has finished showing before the first check.
		Application.DoEvents();
	}

	private void ShowOptionsTab()
	{
		// Button.PerformClick does nothing on a button that cannot be selected, and a button on a
		// hidden tab page cannot be, so tests that click Options buttons select this tab first.
		Field<TabControl>("tabControl_Main").SelectedTab = Field<TabPage>("tabPage_Options");
	}

	private T Field<T>(string name)
	{
		return TestRunner.Field<T>(form, name);
	}

	/// <summary>Picks a base colour of the colour dialog, as a click on its swatch does, then OK.</summary>
	private static void AnswerColourDialog(int swatchLeft, int swatchTop)
	{
		TestRunner.AnswerNextDialog("OK", dialog => {
			// The dialog's swatches have no names, so they are found by type name and position;
			// the test expects each position to give the colour checked after the click.
			Control swatch = TestRunner.AllControls(dialog).First(c => c.GetType().Name == "SmallColorControl" && c.Left == swatchLeft && c.Top == swatchTop);
			// Down, up and click in the order a real left click raises them, at a point inside the
			// swatch.
			TestRunner.Raise(swatch, "OnMouseDown", new MouseEventArgs(MouseButtons.Left, 1, 3, 3, 0));
			TestRunner.Raise(swatch, "OnMouseUp", new MouseEventArgs(MouseButtons.Left, 1, 3, 3, 0));
			TestRunner.Raise(swatch, "OnClick", EventArgs.Empty);
		});
	}

	public void StartShowsTheEditorUnmodified()
	{
		TestRunner.Check(form.Visible, "MainForm2 shown");
		// The title is the version alone while no project is open and nothing is modified.
		TestRunner.CheckEqual("2107973172" + form.ProductVersion, form.Text);
		// Only the index is checked, not the item text.
		TestRunner.CheckEqual(23, Field<ComboBox>("language_ComboBox").SelectedIndex);
		form.Dispose();
	}

	public void AboutShowsTheSplashAndAClickHidesIt()
	{
		Field<ToolStripMenuItem>("menu_about").PerformClick();
		// The splash is the form kept in the field splashForm; a click on it, raised through
		// OnClick, is expected to hide it.
		SplashForm splash = Field<SplashForm>("splashForm");
		TestRunner.Check(splash.Visible, "splash shown");
		TestRunner.Raise(splash, "OnClick", EventArgs.Empty);
		TestRunner.Check(!splash.Visible, "splash hidden");
		form.Dispose();
	}

	public void ViewIndexItemHidesAndShowsTheIndexPane()
	{
		ToolStripMenuItem showIndex = Field<ToolStripMenuItem>("menu_showIndex");
		SplitContainer treeSplit = Field<SplitContainer>("treeSplit");
		// The item toggles: the first click collapses the split's second panel and hides the index
		// group box, and the second click restores both.
		showIndex.PerformClick();
		TestRunner.Check(treeSplit.Panel2Collapsed && !Field<GroupBox>("indexGroupBox").Visible, "index pane hidden");
		showIndex.PerformClick();
		TestRunner.Check(!treeSplit.Panel2Collapsed && Field<GroupBox>("indexGroupBox").Visible, "index pane shown");
		form.Dispose();
	}

	public void WindowStylesButtonTogglesTheFlagListWhoseDefaultsButtonPutsBackTheTicks()
	{
		Button windowStyles = Field<Button>("windowStyles_Button");
		FlagSelectionForm flags = Field<FlagSelectionForm>("flagForm");
		ShowOptionsTab();
		windowStyles.PerformClick();
		TestRunner.Check(flags.Visible, "flag list shown");
		// Moves some ticks away from their starting state so the defaults button has something to
		// put back.
		flags.firstFlags.SetItemChecked(0, false);
		flags.firstFlags.SetItemChecked(5, true);
		flags.secondFlags.SetItemChecked(0, false);
		TestRunner.Field<Button>(flags, "defaultsButton").PerformClick();
		// Expected defaults: the first four boxes of the first list ticked, and only the first box
		// of the second list.
		for (int i = 0; i < flags.firstFlags.Items.Count; i++)
			TestRunner.CheckEqual(i < 4, flags.firstFlags.GetItemChecked(i));
		for (int i = 0; i < flags.secondFlags.Items.Count; i++)
			TestRunner.CheckEqual(i == 0, flags.secondFlags.GetItemChecked(i));
		windowStyles.PerformClick();
		TestRunner.Check(!flags.Visible, "flag list hidden");
		form.Dispose();
	}

	public void ColourButtonsTakeThePickedColours()
	{
		Button back = Field<Button>("backColour_Button");
		Button fore = Field<Button>("foreColour_Button");
		ShowOptionsTab();
		// Queued before the click, because PerformClick stays inside the colour dialog until the
		// timer answers it.
		AnswerColourDialog(0, 61);
		back.PerformClick();
		// Compared through ToArgb because two Color values with the same channels need not be
		// equal as Color values.
		TestRunner.CheckEqual(Color.FromArgb(128, 64, 64).ToArgb(), back.BackColor.ToArgb());
		AnswerColourDialog(0, 15);
		fore.PerformClick();
		TestRunner.CheckEqual(Color.FromArgb(255, 128, 128).ToArgb(), fore.BackColor.ToArgb());
		form.Dispose();
	}

	public void ExitAsksToSaveAModifiedProjectAndCancelKeepsItOpen()
	{
		ToolStripMenuItem exit = Field<ToolStripMenuItem>("menu_exit");
		// A path plus a field change marks the project modified, which makes Exit ask before
		// closing.
		form.SetFilePath("project");
		form.OnFieldChanged(this, EventArgs.Empty);
		TestRunner.AnswerNextDialog("Cancel");
		exit.PerformClick();
		TestRunner.CheckEqual("2107978261", TestRunner.AnsweredDialog);
		TestRunner.Check(!form.IsDisposed && form.Visible, "still open after Cancel");
		// Yes with a save that fails (its folder is missing) reports each write and keeps the form open.
		form.SetFilePath(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"), "project"));
		form.OnFieldChanged(this, EventArgs.Empty);
		TestRunner.AnswerNextDialog("Yes");
		// One OK for each of the three error reports the failed save is expected to show after
		// Yes.
		for (int i = 0; i < 3; i++)
			TestRunner.AnswerNextDialog("OK");
		exit.PerformClick();
		TestRunner.Check(!form.IsDisposed && form.Text.EndsWith("2107980217"), "still open and modified after a failed save");
		// No closes without saving, so the form ends up disposed and no Dispose call is needed.
		TestRunner.AnswerNextDialog("No");
		exit.PerformClick();
		TestRunner.Check(form.IsDisposed, "closed after No");
	}

	public void BuildSavesAndShowsTheCompilerOutputLineByLine()
	{
		string folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName;
		string compiler = Path.Combine(folder, "compiler");
		// A shell script that prints two lines serves as the compiler, made executable with chmod,
		// so this test needs a Unix shell.
		File.WriteAllText(compiler, "#!/bin/sh\necho first line\necho second line\n");
		Process.Start("chmod", "+x " + compiler).WaitForExit();
		form.SetFilePath(Path.Combine(folder, "project"));
		Field<TextBox>("compiler_TextBox").Text = compiler;
		LogForm log = Field<LogForm>("logForm");
		// The build is expected to save the project first and then run the compiler; its output
		// reaches the log form after the click returns.
		Field<ToolStripButton>("tbBuild").PerformClick();
		TestRunner.Check(File.Exists(Path.Combine(folder, "project")), "project saved before the build");
		// Output arrives while messages are pumped, so the loop waits up to 100 × 50 ms (five
		// seconds) for the second line.
		for (int i = 0; i < 100 && !log.outputBox.Text.Contains("second"); i++) {
			Application.DoEvents();
			System.Threading.Thread.Sleep(50);
		}
		TestRunner.CheckEqual("first line" + Environment.NewLine + "second line" + Environment.NewLine, log.outputBox.Text);
		form.Dispose();
	}

	public void ChangeCaseRewritesTheSelectedTitles()
	{
		NodeTree tree = Field<NodeTree>("treeView_main");
		TreeNode node = tree.Nodes.Add("the first topic");
		tree.SetSelectedNode(node);
		// Ticks the first-letter option in the case dialog before OK.
		TestRunner.AnswerNextDialog("OK", dialog => TestRunner.Field<RadioButton>(dialog, "firstLetterButton").Checked = true);
		Field<ToolStripMenuItem>("changeCaseContextItem").PerformClick();
		// Only the first letter of the title is raised: "the first topic" becomes "The first
		// topic".
		TestRunner.CheckEqual("The first topic", node.Text);
		form.Dispose();
	}
}
