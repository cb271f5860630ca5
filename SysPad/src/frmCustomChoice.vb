''' <summary>
''' Asks for a tag and a typed path for FolderPad's custom entry. OK hands them on through
''' customTag and customPath.
''' </summary>
Public Class frmCustomChoice

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        customTag = txtTag.Text
        customPath = txtPath.Text
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
