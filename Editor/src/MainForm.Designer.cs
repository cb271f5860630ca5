using System.Windows.Forms;

partial class MainForm
{
    /// <summary>
    /// Required designer variable.
    /// </summary>
    private System.ComponentModel.IContainer components = null;

    /// <summary>
    /// Clean up any resources being used.
    /// </summary>
    /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    protected override void Dispose(bool disposing)
    {
        if (disposing && (components != null))
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    private void InitializeComponent()
    {
        caseGroup = new GroupBox();
        upperButton = new RadioButton();
        lowerButton = new RadioButton();
        wordsButton = new RadioButton();
        firstLetterButton = new RadioButton();
        OK = new Button();
        Cancel = new Button();
        caseGroup.SuspendLayout();
        SuspendLayout();
        upperButton.Checked = true;
        upperButton.Location = new System.Drawing.Point(12, 20);
        upperButton.Size = new System.Drawing.Size(180, 20);
        upperButton.Text = "UPPER CASE";
        lowerButton.Location = new System.Drawing.Point(12, 44);
        lowerButton.Size = new System.Drawing.Size(180, 20);
        lowerButton.Text = "lower case";
        wordsButton.Location = new System.Drawing.Point(12, 68);
        wordsButton.Size = new System.Drawing.Size(180, 20);
        wordsButton.Text = "Capital Of Each Word";
        firstLetterButton.Location = new System.Drawing.Point(12, 92);
        firstLetterButton.Size = new System.Drawing.Size(180, 20);
        firstLetterButton.Text = "Capital first letter";
        // caseGroup
        caseGroup.Controls.AddRange(new Control[] { upperButton, lowerButton, wordsButton, firstLetterButton });
        caseGroup.Location = new System.Drawing.Point(8, 8);
        caseGroup.Size = new System.Drawing.Size(204, 122);
        caseGroup.Text = "Change case to";
        // OK
        OK.DialogResult = DialogResult.OK;
        OK.Location = new System.Drawing.Point(56, 138);
        OK.Size = new System.Drawing.Size(75, 23);
        OK.Text = "OK";
        OK.Click += new System.EventHandler(OK_Click);
        // Cancel
        Cancel.DialogResult = DialogResult.Cancel;
        Cancel.Location = new System.Drawing.Point(137, 138);
        Cancel.Size = new System.Drawing.Size(75, 23);
        Cancel.Text = "Cancel";
        // MainForm
        AcceptButton = OK;
        CancelButton = Cancel;
        ClientSize = new System.Drawing.Size(220, 169);
        Controls.AddRange(new Control[] { caseGroup, OK, Cancel });
        FormBorderStyle = FormBorderStyle.FixedDialog;
        MaximizeBox = false;
        MinimizeBox = false;
        ShowInTaskbar = false;
        StartPosition = FormStartPosition.CenterParent;
        Text = "Change case";
        caseGroup.ResumeLayout(false);
        ResumeLayout(false);
    }
}
