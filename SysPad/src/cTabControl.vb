' Turns a tab control into one whose tabs can be reordered by dragging their headers, that shows a
' per-page context menu on right click, and that lets handlers veto a tab switch made with the
' mouse. Each mouse move records the header under the cursor in HotTab. WndProc catches the
' selection-changing notification and, when a button is down, raises SelectedIndexChanging for
' that page. A left press starts a drag of the pressed page, and OnDragOver rebuilds the page
' collection so that page moves to the slot under the cursor.
Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices

<System.ComponentModel.Designer(GetType(cTabControlDesigner)), System.Drawing.ToolboxBitmap(GetType(TabControl))> _
Public Class cTabControl

    ''' <summary>
    ''' Makes the designer's collection editor create cTabPage items instead of plain tab pages.
    ''' </summary>
    Friend Class cTabpageCollectionEditor
        Inherits System.ComponentModel.Design.CollectionEditor

        Sub New(ByVal type As Type)
            MyBase.New(type)
        End Sub

        Protected Overrides Function CreateCollectionItemType() As Type
            Return GetType(cTabPage)

        End Function

    End Class

    ''' <summary>
    ''' Set on every mouse move to the page whose header is under the cursor, or Nothing when the
    ''' cursor is off every header.
    ''' </summary>
    Public HotTab As TabPage = Nothing

    Private Const TCN_FIRST As Integer = -550
    ''' <summary>
    ''' Works out to -550 - 2 = -552. The tab control sends this before the selection changes, and a
    ''' nonzero result keeps the current tab.
    ''' </summary>
    Private Const TCN_SELCHANGING As Integer = (TCN_FIRST - 2)
    Private Const WM_USER As Integer = &H400
    Private Const WM_NOTIFY As Integer = &H4E
    ''' <summary>
    ''' &amp;H400 + &amp;H1C00 = &amp;H2000. WinForms reflects a child's notifications back to the
    ''' child with this offset, so a reflected WM_NOTIFY arrives as &amp;H204E.
    ''' </summary>
    Private Const WM_REFLECT As Integer = WM_USER + &H1C00

    ''' <summary>
    ''' Mirrors the native notification header so PtrToStructure can read the code from LParam.
    ''' </summary>
    <System.Runtime.InteropServices.StructLayout(LayoutKind.Sequential)> _
    Private Structure NMHDR

        ' The handle and the id are pointer-sized, so code sits at offset 16 in a 64-bit process.
        Public HWND As IntPtr

        Public idFrom As IntPtr

        Public code As Integer

        Public Shadows Function ToString() As String

            Return String.Format("Hwnd: {0}, ControlID: {1}, Code: {2}", HWND, idFrom, code)

        End Function

    End Structure

    ''' <summary>
    ''' Raised from WndProc before a mouse-driven switch; a handler sets Cancel on the args to keep
    ''' the current tab.
    ''' </summary>
    Public Event SelectedIndexChanging As cTabControlEventHandler
    ''' <summary>
    ''' Raised after every left-press drag on a header ends, even when the order did not change.
    ''' </summary>
    Public Event TabOrderChanged()

    Public Sub New()

        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

        ' Needed so the header drag started in OnMouseDown reaches OnDragOver.
        Me.AllowDrop = True

    End Sub

    ''' <summary>
    ''' Shadows the base property only to attach the cTabPage collection editor; it returns the base
    ''' collection.
    ''' </summary>
    <System.ComponentModel.Editor(GetType(cTabpageCollectionEditor), GetType(Drawing.Design.UITypeEditor))> _
    Public Overloads ReadOnly Property TabPages() As System.Windows.Forms.TabControl.TabPageCollection
        Get

            Return MyBase.TabPages

        End Get
    End Property

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        If m.Msg = (WM_REFLECT + WM_NOTIFY) Then

            Dim hdr As NMHDR = CType(Marshal.PtrToStructure(m.LParam, GetType(NMHDR)), NMHDR)

            If hdr.code = TCN_SELCHANGING Then
                ' HotTab is the header under the mouse at its last move, the target only of a
                ' click. When it is Nothing, or no mouse button is down (a keyboard switch), the
                ' switch goes ahead without raising SelectedIndexChanging.
                If HotTab IsNot Nothing AndAlso Control.MouseButtons <> Windows.Forms.MouseButtons.None Then
                    Dim tabData As New cTabControlEventArgs(HotTab, Me.TabPages.IndexOf(HotTab))

                    RaiseEvent SelectedIndexChanging(Me, tabData)
                    ' Result 1 refuses the change, and returning before MyBase.WndProc keeps the
                    ' base class from processing it. A disabled page is refused even when no
                    ' handler cancels.
                    If tabData.Cancel OrElse Not HotTab.Enabled Then
                        m.Result = New System.IntPtr(1)
                        Return
                    End If

                End If

            End If

        End If

        MyBase.WndProc(m)

    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)

        MyBase.OnMouseMove(e)
        Me.HotTab = Me.TestTab(New Point(e.X, e.Y))

    End Sub

    ''' <summary>
    ''' Accepts 0 through TabCount. The page is appended and then swapped back one slot at a time;
    ''' with 3 pages and index 1, it lands at 3, moves to 2, then 1, and the loop stops.
    ''' </summary>
    Public Sub InsertTabPage(ByVal tabpage As TabPage, ByVal index As Integer)

        If index < 0 Or index > Me.TabCount Then
            Throw New ArgumentException("Index out of Range.")
        Else
            Me.TabPages.Add(tabpage)
            If index < (Me.TabCount - 1) Then
                Do
                    SwapTabPages(tabpage, Me.TabPages(Me.TabPages.IndexOf(tabpage) - 1))
                Loop Until Me.TabPages.IndexOf(tabpage) = index
            End If
            Me.SelectedTab = tabpage
        End If

    End Sub

    ''' <summary>
    ''' Both indexes are read before either slot is written, so the exchange uses the original
    ''' positions.
    ''' </summary>
    Public Sub SwapTabPages(ByVal tp1 As TabPage, ByVal tp2 As TabPage)
        If Not Me.TabPages.Contains(tp1) Or Not Me.TabPages.Contains(tp2) Then
            Throw New ArgumentException("TabPages must be in the TabCotrols TabPageCollection.")
        Else
            Dim index1 As Integer = Me.TabPages.IndexOf(tp1)
            Dim index2 As Integer = Me.TabPages.IndexOf(tp2)
            Me.TabPages(index1) = tp2
            Me.TabPages(index2) = tp1
        End If
    End Sub

    ''' <summary>
    ''' Returns the first page whose header rectangle contains the point, or Nothing.
    ''' </summary>
    Private Function TestTab(ByVal pt As Point) As TabPage
        For i As Integer = 0 To Me.TabCount - 1
            If Me.GetTabRect(i).Contains(pt.X, pt.Y) Then
                Return Me.TabPages(i)
            End If
        Next
        Return Nothing
    End Function

    Protected Overrides Sub OnDragOver(ByVal drgevent As DragEventArgs)

        MyBase.OnDragOver(drgevent)

        Dim pt As Point

        ' Drag coordinates are in screen space, so they are converted before hit-testing headers.
        pt = Me.PointToClient(New Point(drgevent.X, drgevent.Y))
        Dim current As cTabPage = Me.GetTabPageFromPoint(pt)

        If current IsNot Nothing Then
            If drgevent.Data.GetDataPresent(GetType(cTabPage)) Then
                drgevent.Effect = DragDropEffects.Move
                ' Move tab
                Dim targetPage As cTabPage = CType(drgevent.Data.GetData(GetType(cTabPage)), cTabPage)
                Dim curIndex As Integer = Me.FindIndex(targetPage)
                Dim targetIndex As Integer = Me.FindIndex(current)

                If curIndex <> targetIndex Then
                    ' Removes the dragged page and reinserts it at the hovered index. For pages A
                    ' B C D with A dragged over C, the values are curIndex 0 and targetIndex 2.
                    ' The list B C D becomes B C A D. This runs on each drag-over, so the page
                    ' follows the cursor.
                    Dim newList As New Collections.ObjectModel.Collection(Of cTabPage)
                    For i As Integer = 0 To Me.TabPages.Count - 1
                        If i <> curIndex Then
                            newList.Add(CType(Me.TabPages(i), cTabPage))
                        End If
                    Next
                    newList.Insert(targetIndex, targetPage)

                    ' Clearing and re-adding every page applies the new order, and reselecting
                    ' keeps the dragged page visible.
                    Me.TabPages.Clear()
                    Me.TabPages.AddRange(newList.ToArray())
                    Me.SelectedTab = targetPage
                End If

            Else
                drgevent.Effect = DragDropEffects.None
            End If
        End If

    End Sub


    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)

        MyBase.OnMouseDown(e)

        If e.Button = Windows.Forms.MouseButtons.Left Then ' start dragging
            Dim pt As Point = New Point(e.X, e.Y)
            Dim page As TabPage = Me.GetTabPageFromPoint(pt)
            If page IsNot Nothing Then
                ' DoDragDrop returns only when the drag ends, so TabOrderChanged fires afterward.
                Me.DoDragDrop(page, DragDropEffects.All)
                RaiseEvent TabOrderChanged()
            End If
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then  ' shows context menu
            Dim tabPage As cTabPage = Me.GetTabPageFromPoint(e.Location)
            If tabPage IsNot Nothing Then
                Me.SelectedTab = tabPage
                If tabPage.TabHeaderContextMenuStrip IsNot Nothing Then
                    ' The menu opens 2 pixels right of and below the click, in this control's
                    ' coordinates.
                    tabPage.TabHeaderContextMenuStrip.Show(Me, New Point(e.Location.X + 2, e.Location.Y + 2))
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Hit-tests headers like TestTab but returns the page cast to cTabPage.
    ''' </summary>
    Private Function GetTabPageFromPoint(ByVal pt As Point) As cTabPage
        Dim tabPage As TabPage = Nothing
        For i As Integer = 0 To Me.TabPages.Count - 1
            If (Me.GetTabRect(i).Contains(pt)) Then
                tabPage = Me.TabPages(i)
                Exit For
            End If
        Next
        Return CType(tabPage, cTabPage)
    End Function

    ''' <summary>
    ''' Searches by reference and returns -1 when the page is not in the collection.
    ''' </summary>
    Private Function FindIndex(ByVal page As cTabPage) As Integer
        Dim ind As Integer = -1
        For i As Integer = 0 To Me.TabPages.Count - 1
            If Me.TabPages(i) Is page Then
                ind = i
                Exit For
            End If
        Next
        Return ind
    End Function

End Class


''' <summary>
''' Carries the page and its index into SelectedIndexChanging; Cancel is the only field a handler
''' writes back.
''' </summary>
Public Class cTabControlEventArgs
    Inherits EventArgs

    Private m_TabPage As TabPage = Nothing
    Private m_TabPageIndex As Integer = -1
    Public Cancel As Boolean = False

    Public ReadOnly Property TabPage() As TabPage
        Get
            Return Me.m_TabPage
        End Get
    End Property

    Public ReadOnly Property TabPageIndex() As Integer
        Get
            Return Me.m_TabPageIndex
        End Get
    End Property

    Public Sub New(ByVal TabPage As TabPage, ByVal TabPageIndex As Integer)
        MyBase.New()
        Me.m_TabPage = TabPage
        Me.m_TabPageIndex = TabPageIndex
    End Sub
End Class
