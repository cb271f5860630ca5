using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;

/// <summary>
/// Runs every public method of the public classes whose names end in "Tests", one at a time on
/// the main thread (the forms under test share one message loop), and ends with
/// "N passed, N failed".
/// </summary>
public static class TestRunner
{
	[STAThread]
	public static void Main(string[] args)
	{
		int passed = 0, failed = 0;
		foreach (Type testClass in typeof(TestRunner).Assembly.GetTypes().Where(t => t.IsPublic && t.Name.EndsWith("Tests"))) {
			foreach (MethodInfo test in testClass.GetMethods(BindingFlags.Public | BindingFlags.Instance | BindingFlags.DeclaredOnly)) {
				if (args.Length > 0 && !(testClass.Name + "." + test.Name).Contains(args[0]))
					continue;
				try {
					test.Invoke(Activator.CreateInstance(testClass), null);
					passed++;
					Console.WriteLine("PASS " + testClass.Name + "." + test.Name);
				} catch (TargetInvocationException ex) {
					failed++;
					Console.WriteLine("FAIL " + testClass.Name + "." + test.Name + ": " + ex.InnerException);
				}
			}
		}
		Console.WriteLine(passed + " passed, " + failed + " failed");
		// Exit at once: Mono's finalizers would reach the display after it has closed.
		Environment.Exit(failed == 0 ? 0 : 1);
	}

	public static void Check(bool condition, string what)
	{
		if (!condition)
			throw new Exception("expected: " + what);
	}

	public static void CheckEqual(object expected, object actual)
	{
		if (!Equals(expected, actual))
			throw new Exception(string.Format("expected <{0}> but was <{1}>", expected, actual));
	}

	/// <summary>A private member of the form under test, as the form's own code sees it.</summary>
	public static T Field<T>(object owner, string name)
	{
		return (T)owner.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(owner);
	}

	/// <summary>Raises a control's event as Windows Forms does, through its protected On... method.</summary>
	public static void Raise(object target, string onMethod, EventArgs e)
	{
		target.GetType().GetMethod(onMethod, BindingFlags.NonPublic | BindingFlags.Instance, null, new Type[] { e.GetType() }, null).Invoke(target, new object[] { e });
	}

	private static readonly Queue<Action<Form>> answers = new Queue<Action<Form>>();
	private static readonly List<Form> answered = new List<Form>();
	private static Timer answerTimer;

	/// <summary>The caption of the dialog answered last.</summary>
	public static string AnsweredDialog;

	/// <summary>
	/// Queues the answer to the next modal dialog, given as a user gives it: the answer acts on
	/// the dialog's controls (ticks a box, picks a colour) and clicks the button whose caption is
	/// buttonText.
	/// </summary>
	public static void AnswerNextDialog(string buttonText, Action<Form> answer = null)
	{
		AnsweredDialog = null;
		answers.Enqueue(dialog => {
			if (answer != null)
				answer(dialog);
			Button button = AllControls(dialog).OfType<Button>().FirstOrDefault(b => b.Text.Replace("&", "") == buttonText);
			if (button == null)
				throw new Exception("no button " + buttonText + " in " + string.Join(", ", AllControls(dialog).Select(c => c.Text)));
			button.PerformClick();
		});
		if (answerTimer == null) {
			answerTimer = new Timer { Interval = 100 };
			answerTimer.Tick += answerTimer_Tick;
		}
		answerTimer.Start();
	}

	private static void answerTimer_Tick(object sender, EventArgs e)
	{
		// A dialog that closed may be shown again.
		answered.RemoveAll(closed => !closed.Visible);
		Form dialog = Application.OpenForms.Cast<Form>().LastOrDefault(open => open.Modal && open.Visible && !answered.Contains(open));
		if (dialog == null)
			return;
		answered.Add(dialog);
		AnsweredDialog = dialog.Text;
		Action<Form> answer = answers.Dequeue();
		if (answers.Count == 0) {
			answerTimer.Stop();
			answered.Clear();
		}
		answer(dialog);
	}

	public static List<Control> AllControls(Control parent)
	{
		List<Control> found = new List<Control>();
		foreach (Control c in parent.Controls) {
			found.Add(c);
			found.AddRange(AllControls(c));
		}
		return found;
	}
}
