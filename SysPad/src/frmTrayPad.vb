Imports System.IO

''' <summary>
''' TrayPad: five tabbed pads whose text is kept in savePath as pad1.txt to pad5.txt.
''' </summary>
Public Class frmTrayPad
    ''' <summary>
    ''' Both arrays are in pad order, with index 0 as pad 1, so one index links a page, its text box
    ''' and its file. The tab control's own order can differ after a drag.
    ''' </summary>
    Dim pages() As cTabPage
    Dim pads() As TextBox

    Private Sub frmTrayPad_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The default "0, 0" would give the pad no room, so the designed size stands in for it.
        If My.Settings.padsize = "0, 0" Then My.Settings.padsize = Me.Width & ", " & Me.Height
        ' Formatting is on and updates run OnPropertyChanged, so each resize or move is written
        ' straight back into the setting. The "0, 0" check above has to run before this binding
        ' first reads padsize.
        Me.DataBindings.Add("Size", My.Settings, "padsize", True, DataSourceUpdateMode.OnPropertyChanged)
        Me.DataBindings.Add("Location", My.Settings, "padlocation", True, DataSourceUpdateMode.OnPropertyChanged)
        pages = New cTabPage() {tabPage1, tabPage2, tabPage3, tabPage4, tabPage5}
        pads = New TextBox() {txtPad1, txtPad2, txtPad3, txtPad4, txtPad5}
        ' For i = 2, the name comes from tab3Name and the text from pad3.txt. TextChanged is
        ' hooked only after the text is loaded, so loading does not write the file back.
        For i = 0 To 4
            pages(i).Text = My.Settings("tab" & (i + 1) & "Name")
            If File.Exists(padFile(i)) Then pads(i).Text = File.ReadAllText(padFile(i))
            AddHandler pads(i).TextChanged, AddressOf pad_TextChanged
        Next
        ' The stored order holds the page names, left to right.
        If My.Settings.TabOrder IsNot Nothing Then
            ' The pages are cleared, then re-added in the stored order, so only pages named in
            ' TabOrder come back.
            padTabs.TabPages.Clear()
            For Each pageName As String In My.Settings.TabOrder
                padTabs.TabPages.Add(Array.Find(pages, Function(page) page.Name = pageName))
            Next
        End If
        ' An empty npPath disables both Notepad++ items.
        mnuExportToNP.Enabled = My.Settings.npPath <> ""
        mnuNotePad.Enabled = My.Settings.npPath <> ""
    End Sub

    ''' <summary>
    ''' The index is 0-based, so index 1 gives savePath &amp; "pad2.txt". savePath is joined as a
    ''' bare prefix, so it must end with a separator.
    ''' </summary>
    Private Function padFile(ByVal index As Integer) As String
        Return savePath & "pad" & (index + 1) & ".txt"
    End Function

    Private Sub savePad(ByVal pad As TextBox)
        ' The file is picked by the box's slot in pads, not by its tab position, so a dragged tab
        ' still writes its own file.
        File.WriteAllText(padFile(Array.IndexOf(pads, pad)), pad.Text)
    End Sub

    Private Sub pad_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        savePad(DirectCast(sender, TextBox))
    End Sub

    Private Sub padTabs_TabOrderChanged() Handles padTabs.TabOrderChanged
        ' The names are stored left to right, which is the form the Load handler reads back. They
        ' are saved at once so the order survives a restart.
        Dim order As New ArrayList
        For Each page As TabPage In padTabs.TabPages
            order.Add(page.Name)
        Next
        My.Settings.TabOrder = order
        My.Settings.Save()
    End Sub

    Private Sub mnuRenameTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRenameTab.Click
        Dim page As TabPage = padTabs.SelectedTab
        ' InputBox gives an empty string both on Cancel and on an empty answer, and either one
        ' leaves the name as it was.
        Dim str As String = InputBox("Choose a new name for: " & page.Text, "Tab Renaming", page.Text)
        If str <> vbNullString Then
            page.Text = str
            ' The setting number comes from the page's slot in pages, not from where the tab sits,
            ' so tabPage3 always writes tab3Name.
            My.Settings("tab" & (Array.IndexOf(pages, page) + 1) & "Name") = str
            My.Settings.Save()
        End If
    End Sub

    Private Sub mnuExportToNP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportToNP.Click
        Dim index As Integer = Array.IndexOf(pages, padTabs.SelectedTab)
        ' The pad is saved first so the file the editor opens holds the current text.
        savePad(pads(index))
        Dim args As String = """" & padFile(index) & """"
        ' With npLanguage set to X, the arguments become -lX "path". The path is quoted so spaces
        ' in savePath survive.
        If My.Settings.npLanguage <> "" Then args = "-l" & My.Settings.npLanguage & " " & args
        Process.Start(My.Settings.npPath & "\Notepad++.exe", args)
    End Sub

    Private Sub mnuNotePad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNotePad.Click
        Process.Start(My.Settings.npPath & "\Notepad++.exe")
    End Sub

    Private Sub mnuSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettings.Click
        frmSettings.ShowDialog()
    End Sub

    Private Sub frmTrayPad_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' As FolderPad, closing only hides the pad.
        If e.CloseReason <> CloseReason.WindowsShutDown Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

End Class
