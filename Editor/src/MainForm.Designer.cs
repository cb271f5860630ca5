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
        proxies = new GroupBox();
        IE = new RadioButton();
        MS = new RadioButton();
        Netscape = new RadioButton();
        Custom = new RadioButton();
        OK = new Button();
        Cancel = new Button();
        proxies.SuspendLayout();
        SuspendLayout();
        // IE, MS, Netscape and Custom stand for CaseMode Upper, Lower, Words and FirstLetter.
        IE.Checked = true;
        IE.Location = new System.Drawing.Point(12, 20);
        IE.Size = new System.Drawing.Size(180, 20);
        IE.Text = "UPPER CASE";
        MS.Location = new System.Drawing.Point(12, 44);
        MS.Size = new System.Drawing.Size(180, 20);
        MS.Text = "lower case";
        Netscape.Location = new System.Drawing.Point(12, 68);
        Netscape.Size = new System.Drawing.Size(180, 20);
        Netscape.Text = "Capital Of Each Word";
        Custom.Location = new System.Drawing.Point(12, 92);
        Custom.Size = new System.Drawing.Size(180, 20);
        Custom.Text = "Capital first letter";
        // proxies
        proxies.Controls.AddRange(new Control[] { IE, MS, Netscape, Custom });
        proxies.Location = new System.Drawing.Point(8, 8);
        proxies.Size = new System.Drawing.Size(204, 122);
        proxies.Text = "Change case to";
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
        Controls.AddRange(new Control[] { proxies, OK, Cancel });
        FormBorderStyle = FormBorderStyle.FixedDialog;
        MaximizeBox = false;
        MinimizeBox = false;
        ShowInTaskbar = false;
        StartPosition = FormStartPosition.CenterParent;
        Text = "Change case";
        proxies.ResumeLayout(false);
        ResumeLayout(false);
    }
}
