' Stand-in for the Windows common controls' ActiveX (MSComctlLib: TreeView, Toolbar, StatusBar,
' ImageList) that frmMain, an earlier version's main window, places. Each control is built on
' the matching Windows Forms control, with only the members that frmMain calls; nodes and
' buttons are counted from 1, as the ActiveX counts them. See README.md.
Imports System.ComponentModel

Namespace MSComctlLib

    Public Enum TreeRelationshipConstants
        tvwFirst = 0
        tvwLast = 1
        tvwNext = 2
        tvwPrevious = 3
        tvwChild = 4
    End Enum

    Public Class Node
        Friend ReadOnly TreeNode As TreeNode
        Private ReadOnly owner As Nodes

        Friend Sub New(ByVal owner As Nodes, ByVal treeNode As TreeNode)
            Me.owner = owner
            Me.TreeNode = treeNode
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return owner.IndexOf(Me)
            End Get
        End Property

        ''' <summary>
        ''' Read-only in this stub, while the ActiveX's Node.Text can also be set.
        ''' </summary>
        Public ReadOnly Property Text As String
            Get
                Return TreeNode.Text
            End Get
        End Property

        Public ReadOnly Property _ObjectDefault As String
            Get
                Return TreeNode.Text
            End Get
        End Property

        Public Property Selected As Boolean
            Get
                Return TreeNode.IsSelected
            End Get
            Set(ByVal value As Boolean)
                If value Then TreeNode.TreeView.SelectedNode = TreeNode
            End Set
        End Property

        ' The image's number in the tree's image list, from 1.
        Public Property Image As Integer
            Get
                Return TreeNode.ImageIndex + 1
            End Get
            Set(ByVal value As Integer)
                TreeNode.ImageIndex = value - 1
                TreeNode.SelectedImageIndex = value - 1
            End Set
        End Property
    End Class

    ' All of a tree's nodes, in the order they were added, whatever their level.
    Public Class Nodes
        Private ReadOnly tree As TreeView
        Private ReadOnly list As New List(Of Node)

        Friend Sub New(ByVal tree As TreeView)
            Me.tree = tree
        End Sub

        Friend Function IndexOf(ByVal node As Node) As Integer
            Return list.IndexOf(node) + 1
        End Function

        Friend Function Find(ByVal treeNode As TreeNode) As Node
            Return list.Find(Function(n) n.TreeNode Is treeNode)
        End Function

        Public Function Item(ByVal index As Integer) As Node
            Return list(index - 1)
        End Function

        ' Adds a root node, or a child of the node whose key is relative.
        Public Function Add(Optional ByVal relative As Object = Nothing, Optional ByVal relationship As Object = Nothing, Optional ByVal key As Object = Nothing, Optional ByVal text As Object = Nothing, Optional ByVal image As Object = Nothing) As Node
            Dim treeNode As New TreeNode(CStr(text)) With {.Name = CStr(key)}
            ' The relative node is looked up only by its key here, while the ActiveX also accepts
            ' a node's index there.
            Dim parent As TreeNode = If(relative Is Nothing, Nothing, tree.Nodes.Find(CStr(relative), True).FirstOrDefault())
            ' Only tvwChild makes a child; any other relationship adds a root node at the end, and
            ' so does a key that matches no node. The ActiveX instead places tvwFirst, tvwLast,
            ' tvwNext and tvwPrevious as siblings of the relative node.
            If parent IsNot Nothing AndAlso CType(relationship, TreeRelationshipConstants) = TreeRelationshipConstants.tvwChild Then
                parent.Nodes.Add(treeNode)
            Else
                tree.Nodes.Add(treeNode)
            End If
            Dim node As New Node(Me, treeNode)
            list.Add(node)
            If image IsNot Nothing Then node.Image = CInt(image)
            Return node
        End Function
    End Class

    Public Class Button
        Friend ReadOnly ToolBarButton As ToolBarButton

        Friend Sub New(ByVal toolBarButton As ToolBarButton)
            Me.ToolBarButton = toolBarButton
        End Sub

        Public ReadOnly Property Key As String
            Get
                Return ToolBarButton.Name
            End Get
        End Property

        Public Property Enabled As Boolean
            Get
                Return ToolBarButton.Enabled
            End Get
            Set(ByVal value As Boolean)
                ToolBarButton.Enabled = value
            End Set
        End Property

        ' The image's number in the toolbar's image list, from 1.
        Public Property Image As Integer
            Get
                Return ToolBarButton.ImageIndex + 1
            End Get
            Set(ByVal value As Integer)
                ToolBarButton.ImageIndex = value - 1
            End Set
        End Property
    End Class

    Public Class Buttons
        Private ReadOnly bar As ToolBar

        Friend Sub New(ByVal bar As ToolBar)
            Me.bar = bar
        End Sub

        ''' <summary>
        ''' Takes only a number from 1 here, while the ActiveX's Buttons.Item also accepts a
        ''' button's key.
        ''' </summary>
        Public Function Item(ByVal index As Integer) As Button
            Return New Button(bar.Buttons(index - 1))
        End Function
    End Class
End Namespace

Namespace AxMSComctlLib

    Public Class ITreeViewEvents_NodeClickEvent
        Public node As MSComctlLib.Node

        Public Sub New(ByVal node As MSComctlLib.Node)
            Me.node = node
        End Sub
    End Class

    Public Class IToolbarEvents_ButtonClickEvent
        Public button As MSComctlLib.Button

        Public Sub New(ByVal button As MSComctlLib.Button)
            Me.button = button
        End Sub
    End Class

    Public Class AxTreeView
        Inherits TreeView
        Implements ISupportInitialize

        Public Event ClickEvent(ByVal sender As Object, ByVal e As EventArgs)
        Public Event NodeClick(ByVal sender As Object, ByVal e As ITreeViewEvents_NodeClickEvent)

        Public Sub New()
            Nodes = New MSComctlLib.Nodes(Me)
        End Sub

        Public Property OcxState As AxHost.State

        Public Shadows ReadOnly Property Nodes As MSComctlLib.Nodes

        Public ReadOnly Property SelectedItem As MSComctlLib.Node
            Get
                Return Nodes.Find(SelectedNode)
            End Get
        End Property

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            RaiseEvent ClickEvent(Me, e)
        End Sub

        Protected Overrides Sub OnNodeMouseClick(ByVal e As TreeNodeMouseClickEventArgs)
            MyBase.OnNodeMouseClick(e)
            RaiseEvent NodeClick(Me, New ITreeViewEvents_NodeClickEvent(Nodes.Find(e.Node)))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class AxToolbar
        Inherits ToolBar
        Implements ISupportInitialize

        Public Event ButtonClick(ByVal sender As Object, ByVal e As IToolbarEvents_ButtonClickEvent)

        Public Sub New()
            Buttons = New MSComctlLib.Buttons(Me)
        End Sub

        Public Property OcxState As AxHost.State

        Public Shadows ReadOnly Property Buttons As MSComctlLib.Buttons

        Protected Overrides Sub OnButtonClick(ByVal e As ToolBarButtonClickEventArgs)
            MyBase.OnButtonClick(e)
            RaiseEvent ButtonClick(Me, New IToolbarEvents_ButtonClickEvent(New MSComctlLib.Button(e.Button)))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class AxStatusBar
        Inherits StatusBar
        Implements ISupportInitialize

        Public Property OcxState As AxHost.State

        ' The text that the bar shows when it shows no panels.
        Public Property SimpleText As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ' An image list that a designer can place among the controls, invisible at run time. frmMain
    ' calls none of its images, so it holds none.
    Public Class AxImageList
        Inherits Control
        Implements ISupportInitialize

        Public Sub New()
            Visible = False
        End Sub

        Public Property OcxState As AxHost.State

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
