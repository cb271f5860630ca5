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
        closeButton = new System.Windows.Forms.Button();
        copyButton = new System.Windows.Forms.Button();
        SuspendLayout();
        // outputBox
        outputBox.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
        outputBox.Location = new System.Drawing.Point(8, 8);
        outputBox.Multiline = true;
        outputBox.ReadOnly = true;
        outputBox.ScrollBars = System.Windows.Forms.ScrollBars.Both;
        outputBox.Size = new System.Drawing.Size(576, 320);
        // closeButton
        closeButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
        closeButton.Location = new System.Drawing.Point(509, 336);
        closeButton.Size = new System.Drawing.Size(75, 23);
        closeButton.Text = "Close";
        closeButton.Click += new System.EventHandler(closeButton_Click);
        // copyButton
        copyButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
        copyButton.Location = new System.Drawing.Point(428, 336);
        copyButton.Size = new System.Drawing.Size(75, 23);
        copyButton.Text = "Copy";
        copyButton.Click += new System.EventHandler(copyButton_Click);
        // LogForm
        ClientSize = new System.Drawing.Size(592, 367);
        Controls.AddRange(new System.Windows.Forms.Control[] { outputBox, closeButton, copyButton });
        ShowInTaskbar = false;
        Text = "Build log";
        ResumeLayout(false);
        PerformLayout();
    }
}
