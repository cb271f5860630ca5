/*
 * Lays out four labelled input rows and the OK and Cancel buttons entirely in the constructor. The
 * caller shows the form modally and, after OK, reads each input through a getter that converts the
 * control's value to the type the caller uses.
 */
using System.Drawing;
using System.Windows.Forms;

/// <summary>
/// The replace-text dialog of the contents tree: a text to find or insert (name), its replacement
/// (value), the number that its counter starts at, and how the text goes into the titles.
/// </summary>
public sealed class ItemDialog : Form
{
	private TextBox nameBox = new TextBox();
	private TextBox valueBox = new TextBox();
	private NumericUpDown countBox = new NumericUpDown();
	private ComboBox modeBox = new ComboBox();

	public ItemDialog()
	{
		Button ok = new Button();
		Button cancel = new Button();
		// Labels, captions and fields are parallel arrays, so entry i of each belongs to one row.
		// Each row sits 28 pixels below the previous one, and each label is 3 pixels lower than
		// its field.
		Label[] labels = { new Label(), new Label(), new Label(), new Label() };
		string[] captions = { "Name", "Value", "Start count", "Mode" };
		Control[] fields = { nameBox, valueBox, countBox, modeBox };
		for (int i = 0; i < fields.Length; i++) {
			labels[i].Text = captions[i];
			labels[i].Location = new Point(8, 11 + i * 28);
			labels[i].Size = new Size(72, 20);
			fields[i].Location = new Point(84, 8 + i * 28);
			fields[i].Size = new Size(200, 20);
		}
		// Raising the maximum from the default of 100 lets larger start numbers be entered, and
		// the value still fits the int cast in GetCount.
		countBox.Maximum = int.MaxValue;
		modeBox.DropDownStyle = ComboBoxStyle.DropDownList;
		modeBox.Items.AddRange(new object[] { InsertMode.Replace, InsertMode.Append, InsertMode.Prepend, InsertMode.Overwrite });
		// With a list-only drop-down and index 0 selected, SelectedItem stays a boxed InsertMode
		// for GetMode's cast.
		modeBox.SelectedIndex = 0;
		ok.DialogResult = DialogResult.OK;
		ok.Location = new Point(128, 122);
		ok.Text = "OK";
		cancel.DialogResult = DialogResult.Cancel;
		cancel.Location = new Point(209, 122);
		cancel.Text = "Cancel";
		AcceptButton = ok;
		CancelButton = cancel;
		ClientSize = new Size(292, 153);
		Controls.AddRange(labels);
		Controls.AddRange(fields);
		Controls.AddRange(new Control[] { ok, cancel });
		FormBorderStyle = FormBorderStyle.FixedDialog;
		MaximizeBox = false;
		MinimizeBox = false;
		ShowInTaskbar = false;
		StartPosition = FormStartPosition.CenterParent;
		Text = "Replace text";
	}

	public string GetName()
	{
		return nameBox.Text;
	}

	public string GetValue()
	{
		return valueBox.Text;
	}

	public int GetCount()
	{
		return (int)countBox.Value;
	}

	public InsertMode GetMode()
	{
		return (InsertMode)modeBox.SelectedItem;
	}
}
