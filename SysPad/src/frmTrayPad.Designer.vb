<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrayPad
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tabMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRenameTab = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuExportToNP = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNotePad = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.padTabs = New cTabControl
        Me.tabPage1 = New cTabPage
        Me.txtPad1 = New System.Windows.Forms.TextBox
        Me.tabPage2 = New cTabPage
        Me.txtPad2 = New System.Windows.Forms.TextBox
        Me.tabPage3 = New cTabPage
        Me.txtPad3 = New System.Windows.Forms.TextBox
        Me.tabPage4 = New cTabPage
        Me.txtPad4 = New System.Windows.Forms.TextBox
        Me.tabPage5 = New cTabPage
        Me.txtPad5 = New System.Windows.Forms.TextBox
        Me.tabMenu.SuspendLayout()
        Me.padTabs.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabMenu
        '
        Me.tabMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRenameTab, Me.ToolStripMenuItem1, Me.mnuExportToNP, Me.mnuNotePad, Me.ToolStripMenuItem2, Me.mnuSettings})
        Me.tabMenu.Name = "tabMenu"
        '
        'mnuRenameTab
        '
        Me.mnuRenameTab.Image = My.Resources.Resources.Edit
        Me.mnuRenameTab.Name = "mnuRenameTab"
        Me.mnuRenameTab.Text = "Rename Tab..."
        '
        'mnuExportToNP
        '
        Me.mnuExportToNP.Image = My.Resources.Resources.Export
        Me.mnuExportToNP.Name = "mnuExportToNP"
        Me.mnuExportToNP.Text = "Open in Notepad++"
        '
        'mnuNotePad
        '
        Me.mnuNotePad.Image = My.Resources.Resources.Go
        Me.mnuNotePad.Name = "mnuNotePad"
        Me.mnuNotePad.Text = "Start Notepad++"
        '
        'mnuSettings
        '
        Me.mnuSettings.Image = My.Resources.Resources.Properties
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Text = "Settings..."
        '
        'padTabs
        '
        Me.padTabs.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabPage1, Me.tabPage2, Me.tabPage3, Me.tabPage4, Me.tabPage5})
        Me.padTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.padTabs.Name = "padTabs"
        Me.padTabs.SelectedIndex = 0
        Me.padTabs.TabIndex = 0
        '
        'tabPage1
        '
        Me.tabPage1.BackColor = My.MySettings.Default.bgcolor
        Me.tabPage1.Controls.Add(Me.txtPad1)
        Me.tabPage1.Font = My.MySettings.Default.fonttype
        Me.tabPage1.ForeColor = My.MySettings.Default.fontcolor
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.TabHeaderContextMenuStrip = Me.tabMenu
        '
        'txtPad1
        '
        Me.txtPad1.DataBindings.Add(New System.Windows.Forms.Binding("Font", Me.tabPage1, "Font"))
        Me.txtPad1.DataBindings.Add(New System.Windows.Forms.Binding("ForeColor", Me.tabPage1, "ForeColor"))
        Me.txtPad1.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", Me.tabPage1, "BackColor"))
        Me.txtPad1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPad1.Multiline = True
        Me.txtPad1.Name = "txtPad1"
        Me.txtPad1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        '
        'tabPage2
        '
        Me.tabPage2.BackColor = My.MySettings.Default.bgcolor
        Me.tabPage2.Controls.Add(Me.txtPad2)
        Me.tabPage2.Font = My.MySettings.Default.fonttype
        Me.tabPage2.ForeColor = My.MySettings.Default.fontcolor
        Me.tabPage2.Name = "tabPage2"
        Me.tabPage2.TabHeaderContextMenuStrip = Me.tabMenu
        '
        'txtPad2
        '
        Me.txtPad2.DataBindings.Add(New System.Windows.Forms.Binding("Font", Me.tabPage2, "Font"))
        Me.txtPad2.DataBindings.Add(New System.Windows.Forms.Binding("ForeColor", Me.tabPage2, "ForeColor"))
        Me.txtPad2.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", Me.tabPage2, "BackColor"))
        Me.txtPad2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPad2.Multiline = True
        Me.txtPad2.Name = "txtPad2"
        Me.txtPad2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        '
        'tabPage3
        '
        Me.tabPage3.BackColor = My.MySettings.Default.bgcolor
        Me.tabPage3.Controls.Add(Me.txtPad3)
        Me.tabPage3.Font = My.MySettings.Default.fonttype
        Me.tabPage3.ForeColor = My.MySettings.Default.fontcolor
        Me.tabPage3.Name = "tabPage3"
        Me.tabPage3.TabHeaderContextMenuStrip = Me.tabMenu
        '
        'txtPad3
        '
        Me.txtPad3.DataBindings.Add(New System.Windows.Forms.Binding("Font", Me.tabPage3, "Font"))
        Me.txtPad3.DataBindings.Add(New System.Windows.Forms.Binding("ForeColor", Me.tabPage3, "ForeColor"))
        Me.txtPad3.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", Me.tabPage3, "BackColor"))
        Me.txtPad3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPad3.Multiline = True
        Me.txtPad3.Name = "txtPad3"
        Me.txtPad3.ScrollBars = System.Windows.Forms.ScrollBars.Both
        '
        'tabPage4
        '
        Me.tabPage4.BackColor = My.MySettings.Default.bgcolor
        Me.tabPage4.Controls.Add(Me.txtPad4)
        Me.tabPage4.Font = My.MySettings.Default.fonttype
        Me.tabPage4.ForeColor = My.MySettings.Default.fontcolor
        Me.tabPage4.Name = "tabPage4"
        Me.tabPage4.TabHeaderContextMenuStrip = Me.tabMenu
        '
        'txtPad4
        '
        Me.txtPad4.DataBindings.Add(New System.Windows.Forms.Binding("Font", Me.tabPage4, "Font"))
        Me.txtPad4.DataBindings.Add(New System.Windows.Forms.Binding("ForeColor", Me.tabPage4, "ForeColor"))
        Me.txtPad4.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", Me.tabPage4, "BackColor"))
        Me.txtPad4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPad4.Multiline = True
        Me.txtPad4.Name = "txtPad4"
        Me.txtPad4.ScrollBars = System.Windows.Forms.ScrollBars.Both
        '
        'tabPage5
        '
        Me.tabPage5.BackColor = My.MySettings.Default.bgcolor
        Me.tabPage5.Controls.Add(Me.txtPad5)
        Me.tabPage5.Font = My.MySettings.Default.fonttype
        Me.tabPage5.ForeColor = My.MySettings.Default.fontcolor
        Me.tabPage5.Name = "tabPage5"
        Me.tabPage5.TabHeaderContextMenuStrip = Me.tabMenu
        '
        'txtPad5
        '
        Me.txtPad5.DataBindings.Add(New System.Windows.Forms.Binding("Font", Me.tabPage5, "Font"))
        Me.txtPad5.DataBindings.Add(New System.Windows.Forms.Binding("ForeColor", Me.tabPage5, "ForeColor"))
        Me.txtPad5.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", Me.tabPage5, "BackColor"))
        Me.txtPad5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPad5.Multiline = True
        Me.txtPad5.Name = "txtPad5"
        Me.txtPad5.ScrollBars = System.Windows.Forms.ScrollBars.Both
        '
        'frmTrayPad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(360, 300)
        Me.Controls.Add(Me.padTabs)
        Me.MinimumSize = New System.Drawing.Size(250, 200)
        Me.Name = "frmTrayPad"
        Me.ShowInTaskbar = False
        Me.Text = "TrayPad"
        Me.TopMost = True
        Me.tabMenu.ResumeLayout(False)
        Me.padTabs.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuRenameTab As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExportToNP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNotePad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents padTabs As cTabControl
    Friend WithEvents tabPage1 As cTabPage
    Friend WithEvents txtPad1 As System.Windows.Forms.TextBox
    Friend WithEvents tabPage2 As cTabPage
    Friend WithEvents txtPad2 As System.Windows.Forms.TextBox
    Friend WithEvents tabPage3 As cTabPage
    Friend WithEvents txtPad3 As System.Windows.Forms.TextBox
    Friend WithEvents tabPage4 As cTabPage
    Friend WithEvents txtPad4 As System.Windows.Forms.TextBox
    Friend WithEvents tabPage5 As cTabPage
    Friend WithEvents txtPad5 As System.Windows.Forms.TextBox
End Class
