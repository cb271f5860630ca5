<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.grpFont = New System.Windows.Forms.GroupBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.grpGeneral = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkUNC = New System.Windows.Forms.CheckBox
        Me.chkTrayLaunch = New System.Windows.Forms.CheckBox
        Me.chkRun = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fontColorDialog = New System.Windows.Forms.PictureBox
        Me.fontDialog = New System.Windows.Forms.PictureBox
        Me.bgColorDialog = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtNPPath = New System.Windows.Forms.TextBox
        Me.btnNPBrowse = New System.Windows.Forms.Button
        Me.lblFont = New System.Windows.Forms.Label
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.ColorDialog2 = New System.Windows.Forms.ColorDialog
        Me.NPPathBrowseDiag = New System.Windows.Forms.FolderBrowserDialog
        Me.grpFont.SuspendLayout()
        Me.grpGeneral.SuspendLayout()
        CType(Me.fontColorDialog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fontDialog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bgColorDialog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpFont
        '
        Me.grpFont.Controls.Add(Me.lblFont)
        Me.grpFont.Controls.Add(Me.fontColorDialog)
        Me.grpFont.Controls.Add(Me.fontDialog)
        Me.grpFont.Controls.Add(Me.bgColorDialog)
        Me.grpFont.Location = New System.Drawing.Point(12, 118)
        Me.grpFont.Name = "grpFont"
        Me.grpFont.Size = New System.Drawing.Size(228, 79)
        Me.grpFont.TabIndex = 9
        Me.grpFont.TabStop = False
        Me.grpFont.Text = "Font Settings"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(165, 292)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'grpGeneral
        '
        Me.grpGeneral.Controls.Add(Me.Label1)
        Me.grpGeneral.Controls.Add(Me.chkUNC)
        Me.grpGeneral.Controls.Add(Me.chkTrayLaunch)
        Me.grpGeneral.Controls.Add(Me.chkRun)
        Me.grpGeneral.Location = New System.Drawing.Point(12, 12)
        Me.grpGeneral.Name = "grpGeneral"
        Me.grpGeneral.Size = New System.Drawing.Size(228, 100)
        Me.grpGeneral.TabIndex = 7
        Me.grpGeneral.TabStop = False
        Me.grpGeneral.Text = "General"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(22, 81)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(145, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "(Uniform Naming Convention)"
        '
        'chkUNC
        '
        Me.chkUNC.AutoSize = True
        Me.chkUNC.Location = New System.Drawing.Point(6, 65)
        Me.chkUNC.Name = "chkUNC"
        Me.chkUNC.Size = New System.Drawing.Size(115, 17)
        Me.chkUNC.TabIndex = 11
        Me.chkUNC.Text = "Display UNC paths"
        Me.chkUNC.UseVisualStyleBackColor = True
        '
        'chkTrayLaunch
        '
        Me.chkTrayLaunch.BackColor = System.Drawing.Color.Transparent
        Me.chkTrayLaunch.Location = New System.Drawing.Point(6, 42)
        Me.chkTrayLaunch.Name = "chkTrayLaunch"
        Me.chkTrayLaunch.Size = New System.Drawing.Size(207, 17)
        Me.chkTrayLaunch.TabIndex = 10
        Me.chkTrayLaunch.Text = "Show TrayPad on program launch."
        Me.chkTrayLaunch.UseVisualStyleBackColor = False
        '
        'chkRun
        '
        Me.chkRun.BackColor = System.Drawing.Color.Transparent
        Me.chkRun.Location = New System.Drawing.Point(6, 19)
        Me.chkRun.Name = "chkRun"
        Me.chkRun.Size = New System.Drawing.Size(207, 17)
        Me.chkRun.TabIndex = 9
        Me.chkRun.Text = "Run on Windows startup."
        Me.chkRun.UseVisualStyleBackColor = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'fontColorDialog
        '
        Me.fontColorDialog.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.fontColorDialog.Image = My.Resources.Resources.Edit
        Me.fontColorDialog.Location = New System.Drawing.Point(35, 20)
        Me.fontColorDialog.Name = "fontColorDialog"
        Me.fontColorDialog.Size = New System.Drawing.Size(20, 20)
        Me.fontColorDialog.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.fontColorDialog.TabIndex = 11
        Me.fontColorDialog.TabStop = False
        Me.ToolTip1.SetToolTip(Me.fontColorDialog, "Font Color")
        '
        'fontDialog
        '
        Me.fontDialog.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.fontDialog.Image = My.Resources.Resources.Fonts1
        Me.fontDialog.Location = New System.Drawing.Point(9, 20)
        Me.fontDialog.Name = "fontDialog"
        Me.fontDialog.Size = New System.Drawing.Size(20, 20)
        Me.fontDialog.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.fontDialog.TabIndex = 10
        Me.fontDialog.TabStop = False
        Me.ToolTip1.SetToolTip(Me.fontDialog, "Font Style")
        '
        'bgColorDialog
        '
        Me.bgColorDialog.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.bgColorDialog.Image = My.Resources.Resources.Paint
        Me.bgColorDialog.Location = New System.Drawing.Point(61, 20)
        Me.bgColorDialog.Name = "bgColorDialog"
        Me.bgColorDialog.Size = New System.Drawing.Size(20, 20)
        Me.bgColorDialog.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.bgColorDialog.TabIndex = 9
        Me.bgColorDialog.TabStop = False
        Me.ToolTip1.SetToolTip(Me.bgColorDialog, "Background")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnNPBrowse)
        Me.GroupBox1.Controls.Add(Me.txtNPPath)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 204)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(228, 82)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Notepad++ Path"
        '
        'txtNPPath
        '
        Me.txtNPPath.Enabled = False
        Me.txtNPPath.Location = New System.Drawing.Point(9, 20)
        Me.txtNPPath.Name = "txtNPPath"
        Me.txtNPPath.Size = New System.Drawing.Size(207, 20)
        Me.txtNPPath.TabIndex = 0
        '
        'btnNPBrowse
        '
        Me.btnNPBrowse.Location = New System.Drawing.Point(141, 46)
        Me.btnNPBrowse.Name = "btnNPBrowse"
        Me.btnNPBrowse.Size = New System.Drawing.Size(75, 23)
        Me.btnNPBrowse.TabIndex = 1
        Me.btnNPBrowse.Text = "Browse..."
        Me.btnNPBrowse.UseVisualStyleBackColor = True
        '
        'lblFont
        '
        Me.lblFont.BackColor = My.MySettings.Default.bgcolor
        Me.lblFont.DataBindings.Add(New System.Windows.Forms.Binding("Font", My.MySettings.Default, "fonttype", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.lblFont.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", My.MySettings.Default, "bgcolor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.lblFont.DataBindings.Add(New System.Windows.Forms.Binding("ForeColor", My.MySettings.Default, "fontcolor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.lblFont.Font = My.MySettings.Default.fonttype
        Me.lblFont.ForeColor = My.MySettings.Default.fontcolor
        Me.lblFont.Location = New System.Drawing.Point(9, 43)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.Size = New System.Drawing.Size(207, 24)
        Me.lblFont.TabIndex = 12
        Me.lblFont.Text = "Font Style"
        Me.lblFont.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ColorDialog1
        '
        Me.ColorDialog1.Color = My.MySettings.Default.bgcolor
        '
        'FontDialog1
        '
        Me.FontDialog1.Font = My.MySettings.Default.fonttype
        '
        'ColorDialog2
        '
        Me.ColorDialog2.Color = My.MySettings.Default.fontcolor
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(252, 325)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpGeneral)
        Me.Controls.Add(Me.grpFont)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Settings"
        Me.grpFont.ResumeLayout(False)
        Me.grpGeneral.ResumeLayout(False)
        Me.grpGeneral.PerformLayout()
        CType(Me.fontColorDialog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fontDialog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bgColorDialog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpFont As System.Windows.Forms.GroupBox
    Friend WithEvents lblFont As System.Windows.Forms.Label
    Friend WithEvents fontColorDialog As System.Windows.Forms.PictureBox
    Friend WithEvents fontDialog As System.Windows.Forms.PictureBox
    Friend WithEvents bgColorDialog As System.Windows.Forms.PictureBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents grpGeneral As System.Windows.Forms.GroupBox
    Friend WithEvents chkUNC As System.Windows.Forms.CheckBox
    Friend WithEvents chkTrayLaunch As System.Windows.Forms.CheckBox
    Friend WithEvents chkRun As System.Windows.Forms.CheckBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents ColorDialog2 As System.Windows.Forms.ColorDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnNPBrowse As System.Windows.Forms.Button
    Friend WithEvents txtNPPath As System.Windows.Forms.TextBox
    Friend WithEvents NPPathBrowseDiag As System.Windows.Forms.FolderBrowserDialog
End Class
