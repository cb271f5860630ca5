<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFolderPad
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFolderPad))
        Me.txtPath = New System.Windows.Forms.TextBox
        Me.FolderBrowseDiag = New System.Windows.Forms.FolderBrowserDialog
        Me.folderListContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAddMapped = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAddCustom = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRename = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPath = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRemove = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnUp = New System.Windows.Forms.ToolStripButton
        Me.btnDown = New System.Windows.Forms.ToolStripButton
        Me.pathList = New System.Windows.Forms.ListBox
        Me.uncList = New System.Windows.Forms.ListBox
        Me.folderList = New System.Windows.Forms.ListBox
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.tsbtnMyComputer = New System.Windows.Forms.ToolStripButton
        Me.tsbtnMyDocuments = New System.Windows.Forms.ToolStripButton
        Me.tsbtnDesktop = New System.Windows.Forms.ToolStripButton
        Me.tsbtnControlPanel = New System.Windows.Forms.ToolStripButton
        Me.tsbtnProgramFiles = New System.Windows.Forms.ToolStripButton
        Me.tsbtnAddRemovePrograms = New System.Windows.Forms.ToolStripButton
        Me.tsbtnNetworkProperties = New System.Windows.Forms.ToolStripButton
        Me.tsbtnPrinterFolder = New System.Windows.Forms.ToolStripButton
        Me.tsbtnFontFolder = New System.Windows.Forms.ToolStripButton
        Me.folderListContext.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtPath
        '
        Me.txtPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPath.Location = New System.Drawing.Point(24, 2)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(170, 18)
        Me.txtPath.TabIndex = 0
        '
        'folderListContext
        '
        Me.folderListContext.BackColor = System.Drawing.Color.White
        Me.folderListContext.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.folderListContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpen, Me.ToolStripMenuItem3, Me.mnuAddMapped, Me.mnuAddCustom, Me.ToolStripMenuItem1, Me.mnuRename, Me.mnuPath, Me.ToolStripMenuItem2, Me.mnuRemove})
        Me.folderListContext.Name = "folderListContext"
        Me.folderListContext.Size = New System.Drawing.Size(153, 154)
        '
        'mnuOpen
        '
        Me.mnuOpen.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuOpen.Image = My.Resources.Resources.File
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Size = New System.Drawing.Size(152, 22)
        Me.mnuOpen.Text = "Open"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(149, 6)
        '
        'mnuAddMapped
        '
        Me.mnuAddMapped.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuAddMapped.Image = My.Resources.Resources.Browse
        Me.mnuAddMapped.Name = "mnuAddMapped"
        Me.mnuAddMapped.Size = New System.Drawing.Size(152, 22)
        Me.mnuAddMapped.Text = "Add... (Browse)"
        '
        'mnuAddCustom
        '
        Me.mnuAddCustom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuAddCustom.Name = "mnuAddCustom"
        Me.mnuAddCustom.Size = New System.Drawing.Size(152, 22)
        Me.mnuAddCustom.Text = "Add... (Custom)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(149, 6)
        '
        'mnuRename
        '
        Me.mnuRename.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuRename.Image = My.Resources.Resources.Edit
        Me.mnuRename.Name = "mnuRename"
        Me.mnuRename.Size = New System.Drawing.Size(152, 22)
        Me.mnuRename.Text = "Edit Tag..."
        '
        'mnuPath
        '
        Me.mnuPath.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuPath.Name = "mnuPath"
        Me.mnuPath.Size = New System.Drawing.Size(152, 22)
        Me.mnuPath.Text = "Edit Path..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(149, 6)
        '
        'mnuRemove
        '
        Me.mnuRemove.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuRemove.Image = My.Resources.Resources.Delete
        Me.mnuRemove.Name = "mnuRemove"
        Me.mnuRemove.Size = New System.Drawing.Size(152, 22)
        Me.mnuRemove.Text = "Delete"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnUp, Me.btnDown})
        Me.ToolStrip1.Location = New System.Drawing.Point(195, -1)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(49, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnUp
        '
        Me.btnUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUp.Image = My.Resources.Resources.up
        Me.btnUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(23, 22)
        Me.btnUp.Text = "Sort Up"
        '
        'btnDown
        '
        Me.btnDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDown.Image = My.Resources.Resources.down
        Me.btnDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(23, 22)
        Me.btnDown.Text = "Sort Down"
        '
        'pathList
        '
        Me.pathList.FormattingEnabled = True
        Me.pathList.Location = New System.Drawing.Point(31, 23)
        Me.pathList.Name = "pathList"
        Me.pathList.Size = New System.Drawing.Size(134, 17)
        Me.pathList.TabIndex = 3
        '
        'uncList
        '
        Me.uncList.FormattingEnabled = True
        Me.uncList.Location = New System.Drawing.Point(31, 44)
        Me.uncList.Name = "uncList"
        Me.uncList.Size = New System.Drawing.Size(134, 17)
        Me.uncList.TabIndex = 4
        '
        'folderList
        '
        Me.folderList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.folderList.BackColor = My.MySettings.Default.bgcolor
        Me.folderList.ContextMenuStrip = Me.folderListContext
        Me.folderList.DataBindings.Add(New System.Windows.Forms.Binding("Font", My.MySettings.Default, "fonttype", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.folderList.DataBindings.Add(New System.Windows.Forms.Binding("ForeColor", My.MySettings.Default, "fontcolor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.folderList.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", My.MySettings.Default, "bgcolor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.folderList.Font = My.MySettings.Default.fonttype
        Me.folderList.ForeColor = My.MySettings.Default.fontcolor
        Me.folderList.FormattingEnabled = True
        Me.folderList.IntegralHeight = False
        Me.folderList.ItemHeight = 14
        Me.folderList.Location = New System.Drawing.Point(24, 23)
        Me.folderList.Name = "folderList"
        Me.folderList.Size = New System.Drawing.Size(219, 226)
        Me.folderList.TabIndex = 5
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtnMyComputer, Me.tsbtnMyDocuments, Me.tsbtnDesktop, Me.tsbtnControlPanel, Me.tsbtnProgramFiles, Me.tsbtnAddRemovePrograms, Me.tsbtnNetworkProperties, Me.tsbtnPrinterFolder, Me.tsbtnFontFolder})
        Me.ToolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip2.Size = New System.Drawing.Size(24, 251)
        Me.ToolStrip2.TabIndex = 6
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'tsbtnMyComputer
        '
        Me.tsbtnMyComputer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnMyComputer.Image = My.Resources.Resources.My_Computer
        Me.tsbtnMyComputer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnMyComputer.Name = "tsbtnMyComputer"
        Me.tsbtnMyComputer.Size = New System.Drawing.Size(21, 20)
        Me.tsbtnMyComputer.Text = "ToolStripButton1"
        Me.tsbtnMyComputer.ToolTipText = "My Computer"
        '
        'tsbtnMyDocuments
        '
        Me.tsbtnMyDocuments.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnMyDocuments.Image = My.Resources.Resources.My_Documents
        Me.tsbtnMyDocuments.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnMyDocuments.Name = "tsbtnMyDocuments"
        Me.tsbtnMyDocuments.Size = New System.Drawing.Size(21, 20)
        Me.tsbtnMyDocuments.Text = "ToolStripButton1"
        Me.tsbtnMyDocuments.ToolTipText = "My Documents"
        '
        'tsbtnDesktop
        '
        Me.tsbtnDesktop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnDesktop.Image = My.Resources.Resources.Desktop
        Me.tsbtnDesktop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnDesktop.Name = "tsbtnDesktop"
        Me.tsbtnDesktop.Size = New System.Drawing.Size(21, 20)
        Me.tsbtnDesktop.Text = "ToolStripButton2"
        Me.tsbtnDesktop.ToolTipText = "Desktop"
        '
        'tsbtnControlPanel
        '
        Me.tsbtnControlPanel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnControlPanel.Image = My.Resources.Resources.Control_Panel
        Me.tsbtnControlPanel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnControlPanel.Name = "tsbtnControlPanel"
        Me.tsbtnControlPanel.Size = New System.Drawing.Size(21, 20)
        Me.tsbtnControlPanel.Text = "ToolStripButton2"
        Me.tsbtnControlPanel.ToolTipText = "Control Panel"
        '
        'tsbtnProgramFiles
        '
        Me.tsbtnProgramFiles.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnProgramFiles.Image = My.Resources.Resources.Program_Files
        Me.tsbtnProgramFiles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnProgramFiles.Name = "tsbtnProgramFiles"
        Me.tsbtnProgramFiles.Size = New System.Drawing.Size(21, 20)
        Me.tsbtnProgramFiles.Text = "ToolStripButton3"
        Me.tsbtnProgramFiles.ToolTipText = "Program Files"
        '
        'tsbtnAddRemovePrograms
        '
        Me.tsbtnAddRemovePrograms.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnAddRemovePrograms.Image = My.Resources.Resources.Software
        Me.tsbtnAddRemovePrograms.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnAddRemovePrograms.Name = "tsbtnAddRemovePrograms"
        Me.tsbtnAddRemovePrograms.Size = New System.Drawing.Size(21, 20)
        Me.tsbtnAddRemovePrograms.Text = "ToolStripButton1"
        Me.tsbtnAddRemovePrograms.ToolTipText = "Add/Remove Programs"
        '
        'tsbtnNetworkProperties
        '
        Me.tsbtnNetworkProperties.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnNetworkProperties.Image = My.Resources.Resources.Network
        Me.tsbtnNetworkProperties.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnNetworkProperties.Name = "tsbtnNetworkProperties"
        Me.tsbtnNetworkProperties.Size = New System.Drawing.Size(21, 20)
        Me.tsbtnNetworkProperties.Text = "ToolStripButton3"
        Me.tsbtnNetworkProperties.ToolTipText = "Network Properties"
        '
        'tsbtnPrinterFolder
        '
        Me.tsbtnPrinterFolder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnPrinterFolder.Image = My.Resources.Resources.Print
        Me.tsbtnPrinterFolder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnPrinterFolder.Name = "tsbtnPrinterFolder"
        Me.tsbtnPrinterFolder.Size = New System.Drawing.Size(21, 20)
        Me.tsbtnPrinterFolder.Text = "ToolStripButton4"
        Me.tsbtnPrinterFolder.ToolTipText = "Printers Folder"
        '
        'tsbtnFontFolder
        '
        Me.tsbtnFontFolder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnFontFolder.Image = My.Resources.Resources.Fonts2
        Me.tsbtnFontFolder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnFontFolder.Name = "tsbtnFontFolder"
        Me.tsbtnFontFolder.Size = New System.Drawing.Size(21, 20)
        Me.tsbtnFontFolder.Text = "ToolStripButton5"
        Me.tsbtnFontFolder.ToolTipText = "Windows Fonts Folder"
        '
        'frmFolderPad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(242, 251)
        Me.Controls.Add(Me.folderList)
        Me.Controls.Add(Me.txtPath)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.uncList)
        Me.Controls.Add(Me.pathList)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(250, 275)
        Me.Name = "frmFolderPad"
        Me.ShowInTaskbar = False
        Me.Text = "FolderPad"
        Me.TopMost = True
        Me.folderListContext.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents FolderBrowseDiag As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents folderListContext As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAddMapped As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddCustom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents pathList As System.Windows.Forms.ListBox
    Friend WithEvents uncList As System.Windows.Forms.ListBox
    Friend WithEvents folderList As System.Windows.Forms.ListBox
    Friend WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbtnMyComputer As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnControlPanel As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnAddRemovePrograms As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnNetworkProperties As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnPrinterFolder As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnFontFolder As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnDesktop As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnProgramFiles As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnMyDocuments As System.Windows.Forms.ToolStripButton
End Class
