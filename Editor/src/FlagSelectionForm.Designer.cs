using System.Drawing;
using System.Windows.Forms;

partial class FlagSelectionForm
{
	private void InitializeComponent()
	{
		firstFlagsLabel = new Label();
		secondFlagsLabel = new Label();
		firstFlags = new CheckedListBox();
		secondFlags = new CheckedListBox();
		defaultsButton = new Button();
		closeButton = new Button();
		SuspendLayout();
		// firstFlagsLabel
		firstFlagsLabel.AutoSize = true;
		firstFlagsLabel.Location = new Point(8, 8);
		firstFlagsLabel.Text = "Window styles";
		// firstFlags
		firstFlags.CheckOnClick = true;
		firstFlags.Location = new Point(8, 26);
		firstFlags.Size = new Size(200, 154);
		firstFlags.ItemCheck += new ItemCheckEventHandler(flags_ItemCheck);
		// secondFlagsLabel
		secondFlagsLabel.AutoSize = true;
		secondFlagsLabel.Location = new Point(216, 8);
		secondFlagsLabel.Text = "Extended styles";
		// secondFlags
		secondFlags.CheckOnClick = true;
		secondFlags.Location = new Point(216, 26);
		secondFlags.Size = new Size(200, 154);
		secondFlags.ItemCheck += new ItemCheckEventHandler(flags_ItemCheck);
		// defaultsButton
		defaultsButton.Location = new Point(260, 188);
		defaultsButton.Size = new Size(75, 23);
		defaultsButton.Text = "Defaults";
		defaultsButton.Click += new System.EventHandler(InitFlags);
		// closeButton
		closeButton.Location = new Point(341, 188);
		closeButton.Size = new Size(75, 23);
		closeButton.Text = "Close";
		closeButton.Click += new System.EventHandler(closeButton_Click);
		// FlagSelectionForm
		ClientSize = new Size(424, 219);
		Controls.AddRange(new Control[] { firstFlagsLabel, firstFlags, secondFlagsLabel, secondFlags, defaultsButton, closeButton });
		FormBorderStyle = FormBorderStyle.FixedToolWindow;
		ShowInTaskbar = false;
		StartPosition = FormStartPosition.CenterParent;
		Text = "Window styles";
		ResumeLayout(false);
		PerformLayout();
	}
}
