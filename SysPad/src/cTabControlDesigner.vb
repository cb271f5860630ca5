''' <summary>
''' Design-time designer of cTabControl: its pages are child controls that the designer can host.
''' </summary>
Public Class cTabControlDesigner
    Inherits System.Windows.Forms.Design.ParentControlDesigner

End Class
