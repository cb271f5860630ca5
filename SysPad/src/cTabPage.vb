''' <summary>
''' A tab page that carries the menu cTabControl shows on a right click of its header.
''' </summary>
Public Class cTabPage
    Inherits TabPage

    Private m_TabHeaderContextMenuStrip As ContextMenuStrip = Nothing

    Public Property TabHeaderContextMenuStrip() As ContextMenuStrip
        Get
            Return Me.m_TabHeaderContextMenuStrip
        End Get
        Set(ByVal value As ContextMenuStrip)
            Me.m_TabHeaderContextMenuStrip = value
        End Set
    End Property

End Class
