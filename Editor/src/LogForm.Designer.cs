using System.Resources;

partial class LogForm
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
        outputBox = new System.Windows.Forms.TextBox();
        button1 = new System.Windows.Forms.Button();
        button2 = new System.Windows.Forms.Button();
        SuspendLayout();
        // outputBox
        outputBox.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
        outputBox.Location = new System.Drawing.Point(8, 8);
        outputBox.Multiline = true;
        outputBox.ReadOnly = true;
        outputBox.ScrollBars = System.Windows.Forms.ScrollBars.Both;
        outputBox.Size = new System.Drawing.Size(576, 320);
        // button1
        button1.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
        button1.Location = new System.Drawing.Point(509, 336);
        button1.Size = new System.Drawing.Size(75, 23);
        button1.Text = "Close";
        button1.Click += new System.EventHandler(button1_Click);
        // button2
        button2.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
        button2.Location = new System.Drawing.Point(428, 336);
        button2.Size = new System.Drawing.Size(75, 23);
        button2.Text = "Copy";
        button2.Click += new System.EventHandler(button2_Click);
        // LogForm
        ClientSize = new System.Drawing.Size(592, 367);
        Controls.AddRange(new System.Windows.Forms.Control[] { outputBox, button1, button2 });
        ShowInTaskbar = false;
        Text = "Build log";
        ResumeLayout(false);
        PerformLayout();
    }
}
