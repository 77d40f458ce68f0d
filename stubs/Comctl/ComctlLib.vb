' Stand-in for the Windows common controls' older ActiveX (ComctlLib: ListView, ImageList) that
' frmMain, an earlier version's main window, places. The list view is built on the Windows Forms
' ListView, with only the members that frmMain calls: items and column headers are counted from
' 1, SubItems(n) is column n + 1, and positions and widths are in twips (15 to a pixel), as the
' ActiveX takes them. See README.md.
Imports System.ComponentModel
Imports Microsoft.VisualBasic.Compatibility.VB6

Namespace ComctlLib

    Public Enum ListSortOrderConstants
        lvwAscending = 0
        lvwDescending = 1
    End Enum

    Public Class ListItem
        Friend ReadOnly Item As ListViewItem

        Friend Sub New(ByVal item As ListViewItem)
            Me.Item = item
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return Item.Index + 1
            End Get
        End Property

        Public Property Text As String
            Get
                Return Item.Text
            End Get
            Set(ByVal value As String)
                Item.Text = value
            End Set
        End Property

        Public ReadOnly Property [Default] As String
            Get
                Return Item.Text
            End Get
        End Property

        ' The small icon's number in the list's image list, from 1.
        Public Property SmallIcon As Integer
            Get
                ' Only a number is kept here, while the ActiveX's SmallIcon also accepts an
                ' image's key.
                Return Item.ImageIndex + 1
            End Get
            Set(ByVal value As Integer)
                Item.ImageIndex = value - 1
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Return Item.Selected
            End Get
            Set(ByVal value As Boolean)
                Item.Selected = value
            End Set
        End Property

        ' Column n + 1 of the row.
        Public Property SubItems(ByVal n As Integer) As String
            Get
                Return If(n < Item.SubItems.Count, Item.SubItems(n).Text, "")
            End Get
            Set(ByVal value As String)
                Do While Item.SubItems.Count <= n
                    Item.SubItems.Add("")
                Loop
                Item.SubItems(n).Text = value
            End Set
        End Property
    End Class

    Public Class ListItems
        Private ReadOnly view As ListView

        Friend Sub New(ByVal view As ListView)
            Me.view = view
        End Sub

        ''' <summary>
        ''' Takes no arguments and always appends a row with empty text, while the ActiveX's
        ''' ListItems.Add also accepts an index, a key, the text and icons for the new item.
        ''' </summary>
        Public Function Add() As ListItem
            Return New ListItem(view.Items.Add(""))
        End Function

        ''' <summary>
        ''' Takes only a number from 1 here, while the ActiveX's ListItems.Item also accepts an
        ''' item's key.
        ''' </summary>
        Public Function Item(ByVal index As Integer) As ListItem
            Return New ListItem(view.Items(index - 1))
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return view.Items.Count
            End Get
        End Property

        Public Sub Clear()
            view.Items.Clear()
        End Sub
    End Class

    Public Class ColumnHeader
        Friend ReadOnly Header As System.Windows.Forms.ColumnHeader

        Friend Sub New(ByVal header As System.Windows.Forms.ColumnHeader)
            Me.Header = header
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return Header.Index + 1
            End Get
        End Property
    End Class

    Public Class ColumnHeaders
        Private ReadOnly view As ListView

        Friend Sub New(ByVal view As ListView)
            Me.view = view
        End Sub

        ' Adds a column at the end; width is in twips.
        Public Function Add(Optional ByVal index As Object = Nothing, Optional ByVal key As Object = Nothing, Optional ByVal text As Object = Nothing, Optional ByVal width As Object = Nothing) As ColumnHeader
            ' The index argument is ignored in this stub, so the column always goes at the end,
            ' while the ActiveX inserts the new column at that index.
            Return New ColumnHeader(view.Columns.Add(CStr(key), CStr(text), If(width Is Nothing, 60, CInt(width) \ TwipsPerPixel)))
        End Function

        Public Sub Clear()
            view.Columns.Clear()
        End Sub
    End Class
End Namespace

Namespace AxComctlLib

    Public Class ListViewEvents_MouseDownEvent
        Public button As Short
        Public shift As Short
        Public x As Single
        Public y As Single

        Public Sub New(ByVal button As Short, ByVal shift As Short, ByVal x As Single, ByVal y As Single)
            Me.button = button
            Me.shift = shift
            Me.x = x
            Me.y = y
        End Sub
    End Class

    Public Class ListViewEvents_MouseUpEvent
        Inherits ListViewEvents_MouseDownEvent

        Public Sub New(ByVal button As Short, ByVal shift As Short, ByVal x As Single, ByVal y As Single)
            MyBase.New(button, shift, x, y)
        End Sub
    End Class

    Public Class ListViewEvents_ItemClickEvent
        Public item As ComctlLib.ListItem

        Public Sub New(ByVal item As ComctlLib.ListItem)
            Me.item = item
        End Sub
    End Class

    Public Class ListViewEvents_ColumnClickEvent
        Public columnHeader As ComctlLib.ColumnHeader

        Public Sub New(ByVal columnHeader As ComctlLib.ColumnHeader)
            Me.columnHeader = columnHeader
        End Sub
    End Class

    Public Class AxListView
        Inherits ListView
        Implements ISupportInitialize

        Public Event MouseDownEvent(ByVal sender As Object, ByVal e As ListViewEvents_MouseDownEvent)
        Public Event MouseUpEvent(ByVal sender As Object, ByVal e As ListViewEvents_MouseUpEvent)
        Public Event DblClick(ByVal sender As Object, ByVal e As EventArgs)
        Public Event ItemClick(ByVal sender As Object, ByVal e As ListViewEvents_ItemClickEvent)
        Public Shadows Event ColumnClick(ByVal sender As Object, ByVal e As ListViewEvents_ColumnClickEvent)

        Private sortColumn As Integer
        Private sortDescending As Boolean
        Private sortOn As Boolean

        Public Sub New()
            View = System.Windows.Forms.View.Details
            FullRowSelect = True
            ListItems = New ComctlLib.ListItems(Me)
            ColumnHeaders = New ComctlLib.ColumnHeaders(Me)
        End Sub

        Public Property OcxState As AxHost.State

        Public ReadOnly Property ListItems As ComctlLib.ListItems

        Public ReadOnly Property ColumnHeaders As ComctlLib.ColumnHeaders

        Public ReadOnly Property hWnd As Integer
            Get
                Return Handle.ToInt32()
            End Get
        End Property

        Public ReadOnly Property SelectedItem As ComctlLib.ListItem
            Get
                Return If(SelectedItems.Count = 0, Nothing, New ComctlLib.ListItem(SelectedItems(0)))
            End Get
        End Property

        ' The item at a point of the list, in twips.
        Public Shadows Function HitTest(ByVal x As Single, ByVal y As Single) As ComctlLib.ListItem
            Dim item As ListViewItem = GetItemAt(CInt(x / TwipsPerPixel), CInt(y / TwipsPerPixel))
            Return If(item Is Nothing, Nothing, New ComctlLib.ListItem(item))
        End Function

        ' The column that sorts the list, from 0.
        Public Property SortKey As Integer
            Get
                Return sortColumn
            End Get
            Set(ByVal value As Integer)
                sortColumn = value
                ApplySort()
            End Set
        End Property

        Public Shadows Property Sorted As Boolean
            Get
                Return sortOn
            End Get
            Set(ByVal value As Boolean)
                sortOn = value
                ApplySort()
            End Set
        End Property

        Public Property SortOrder As ComctlLib.ListSortOrderConstants
            Get
                Return If(sortDescending, ComctlLib.ListSortOrderConstants.lvwDescending, ComctlLib.ListSortOrderConstants.lvwAscending)
            End Get
            Set(ByVal value As ComctlLib.ListSortOrderConstants)
                sortDescending = (value = ComctlLib.ListSortOrderConstants.lvwDescending)
                ApplySort()
            End Set
        End Property

        Private Sub ApplySort()
            If sortOn Then ListViewItemSorter = New TextComparer(sortColumn, sortDescending)
        End Sub

        Private Class TextComparer
            Implements IComparer

            Private ReadOnly column As Integer
            Private ReadOnly descending As Boolean

            Public Sub New(ByVal column As Integer, ByVal descending As Boolean)
                Me.column = column
                Me.descending = descending
            End Sub

            Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
                Dim result As Integer = String.Compare(Cell(x), Cell(y))
                Return If(descending, -result, result)
            End Function

            Private Function Cell(ByVal item As Object) As String
                Dim row As ListViewItem = DirectCast(item, ListViewItem)
                Return If(column < row.SubItems.Count, row.SubItems(column).Text, "")
            End Function
        End Class

        ' The ActiveX's mouse buttons: 1 left, 2 right, 4 middle; and keys: 1 Shift, 2 Ctrl, 4 Alt.
        Private Shared Function ButtonCode(ByVal button As MouseButtons) As Short
            Return CShort((If(button.HasFlag(MouseButtons.Left), 1, 0)) Or (If(button.HasFlag(MouseButtons.Right), 2, 0)) Or (If(button.HasFlag(MouseButtons.Middle), 4, 0)))
        End Function

        Private Shared Function ShiftCode() As Short
            Return CShort(CInt(ModifierKeys) \ &H10000)
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            RaiseEvent MouseDownEvent(Me, New ListViewEvents_MouseDownEvent(ButtonCode(e.Button), ShiftCode(), e.X * TwipsPerPixel, e.Y * TwipsPerPixel))
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            RaiseEvent MouseUpEvent(Me, New ListViewEvents_MouseUpEvent(ButtonCode(e.Button), ShiftCode(), e.X * TwipsPerPixel, e.Y * TwipsPerPixel))
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            RaiseEvent DblClick(Me, e)
        End Sub

        ' A click on an item, between the button's press and its release.
        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            Dim pointer As System.Drawing.Point = PointToClient(MousePosition)
            Dim item As ListViewItem = GetItemAt(pointer.X, pointer.Y)
            If item IsNot Nothing Then RaiseEvent ItemClick(Me, New ListViewEvents_ItemClickEvent(New ComctlLib.ListItem(item)))
        End Sub

        Protected Overrides Sub OnColumnClick(ByVal e As ColumnClickEventArgs)
            MyBase.OnColumnClick(e)
            RaiseEvent ColumnClick(Me, New ListViewEvents_ColumnClickEvent(New ComctlLib.ColumnHeader(Columns(e.Column))))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class AxImageList
        Inherits AxMSComctlLib.AxImageList
    End Class
End Namespace
