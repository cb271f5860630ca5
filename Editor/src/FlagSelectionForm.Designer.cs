using System.Drawing;
using System.Windows.Forms;

partial class FlagSelectionForm
{
	private void InitializeComponent()
	{
		label1 = new Label();
		label2 = new Label();
		firstFlags = new CheckedListBox();
		secondFlags = new CheckedListBox();
		button1 = new Button();
		button2 = new Button();
		SuspendLayout();
		// label1
		label1.AutoSize = true;
		label1.Location = new Point(8, 8);
		label1.Text = "Window styles";
		// firstFlags
		firstFlags.CheckOnClick = true;
		firstFlags.Location = new Point(8, 26);
		firstFlags.Size = new Size(200, 154);
		firstFlags.ItemCheck += new ItemCheckEventHandler(flags_ItemCheck);
		// label2
		label2.AutoSize = true;
		label2.Location = new Point(216, 8);
		label2.Text = "Extended styles";
		// secondFlags
		secondFlags.CheckOnClick = true;
		secondFlags.Location = new Point(216, 26);
		secondFlags.Size = new Size(200, 154);
		secondFlags.ItemCheck += new ItemCheckEventHandler(flags_ItemCheck);
		// button1
		button1.Location = new Point(260, 188);
		button1.Size = new Size(75, 23);
		button1.Text = "Defaults";
		button1.Click += new System.EventHandler(InitFlags);
		// button2
		button2.Location = new Point(341, 188);
		button2.Size = new Size(75, 23);
		button2.Text = "Close";
		button2.Click += new System.EventHandler(button2_Click);
		// FlagSelectionForm
		ClientSize = new Size(424, 219);
		Controls.AddRange(new Control[] { label1, firstFlags, label2, secondFlags, button1, button2 });
		FormBorderStyle = FormBorderStyle.FixedToolWindow;
		ShowInTaskbar = false;
		StartPosition = FormStartPosition.CenterParent;
		Text = "Window styles";
		ResumeLayout(false);
		PerformLayout();
	}
}
