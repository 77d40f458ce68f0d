<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainFrame
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナで必須です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("未送信", 2, 2)
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("送信", 2, 2)
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("受信", 2, 2)
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ログ", 0, 1, New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3})
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainFrame))
        Me.ToolStripContainer = New System.Windows.Forms.ToolStripContainer
        Me.StatusStrip = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.PopupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PopViwerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PopDelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SplitContainer = New System.Windows.Forms.SplitContainer
        Me.TreeView = New System.Windows.Forms.TreeView
        Me.TreeNodeImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ListView = New System.Windows.Forms.ListView
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.UpdateToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ViewToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.AxSFCSEnv1 = New AxSFCSLib.AxSFCSEnv
        Me.AxSFCSLogQue1 = New AxSFCSLib.AxSFCSLogQue
        Me.AxSFCSLogRecv1 = New AxSFCSLib.AxSFCSLogRecv
        Me.AxSFCSLogSned1 = New AxSFCSLib.AxSFCSLogSned
        Me.ToolStripContainer.BottomToolStripPanel.SuspendLayout()
        Me.ToolStripContainer.ContentPanel.SuspendLayout()
        Me.ToolStripContainer.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        CType(Me.AxSFCSEnv1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxSFCSLogQue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxSFCSLogRecv1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxSFCSLogSned1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStripContainer
        '
        '
        'ToolStripContainer.BottomToolStripPanel
        '
        Me.ToolStripContainer.BottomToolStripPanel.Controls.Add(Me.StatusStrip)
        Me.ToolStripContainer.BottomToolStripPanel.Controls.Add(Me.MenuStrip1)
        '
        'ToolStripContainer.ContentPanel
        '
        Me.ToolStripContainer.ContentPanel.Controls.Add(Me.SplitContainer)
        Me.ToolStripContainer.ContentPanel.Size = New System.Drawing.Size(632, 344)
        Me.ToolStripContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer.Name = "ToolStripContainer"
        Me.ToolStripContainer.Size = New System.Drawing.Size(632, 418)
        Me.ToolStripContainer.TabIndex = 8
        Me.ToolStripContainer.Text = "ToolStripContainer1"
        '
        'ToolStripContainer.TopToolStripPanel
        '
        Me.ToolStripContainer.TopToolStripPanel.Controls.Add(Me.MenuStrip)
        Me.ToolStripContainer.TopToolStripPanel.Controls.Add(Me.ToolStrip)
        '
        'StatusStrip
        '
        Me.StatusStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 0)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(632, 23)
        Me.StatusStrip.TabIndex = 6
        Me.StatusStrip.Text = "StatusStrip"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(32, 18)
        Me.ToolStripStatusLabel.Text = "状態"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip1.Enabled = False
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PopupToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 23)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(74, 26)
        Me.MenuStrip1.TabIndex = 7
        Me.MenuStrip1.Text = "MenuStrip1"
        Me.MenuStrip1.Visible = False
        '
        'PopupToolStripMenuItem
        '
        Me.PopupToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PopViwerToolStripMenuItem, Me.PopDelToolStripMenuItem})
        Me.PopupToolStripMenuItem.Name = "PopupToolStripMenuItem"
        Me.PopupToolStripMenuItem.Size = New System.Drawing.Size(66, 22)
        Me.PopupToolStripMenuItem.Text = "DUMMY"
        '
        'PopViwerToolStripMenuItem
        '
        Me.PopViwerToolStripMenuItem.Name = "PopViwerToolStripMenuItem"
        Me.PopViwerToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.PopViwerToolStripMenuItem.Text = "ビューア （&V）"
        '
        'PopDelToolStripMenuItem
        '
        Me.PopDelToolStripMenuItem.Name = "PopDelToolStripMenuItem"
        Me.PopDelToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.PopDelToolStripMenuItem.Text = "削除 （&D）"
        '
        'SplitContainer
        '
        Me.SplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer.Name = "SplitContainer"
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Panel1.Controls.Add(Me.AxSFCSLogSned1)
        Me.SplitContainer.Panel1.Controls.Add(Me.AxSFCSLogRecv1)
        Me.SplitContainer.Panel1.Controls.Add(Me.AxSFCSLogQue1)
        Me.SplitContainer.Panel1.Controls.Add(Me.AxSFCSEnv1)
        Me.SplitContainer.Panel1.Controls.Add(Me.TreeView)
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.Controls.Add(Me.ListView)
        Me.SplitContainer.Size = New System.Drawing.Size(632, 344)
        Me.SplitContainer.SplitterDistance = 211
        Me.SplitContainer.TabIndex = 0
        Me.SplitContainer.Text = "SplitContainer1"
        '
        'TreeView
        '
        Me.TreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView.ImageIndex = 0
        Me.TreeView.ImageList = Me.TreeNodeImageList
        Me.TreeView.Location = New System.Drawing.Point(0, 0)
        Me.TreeView.Name = "TreeView"
        TreeNode1.ImageIndex = 2
        TreeNode1.Name = "SendBefore"
        TreeNode1.SelectedImageIndex = 2
        TreeNode1.Tag = "1"
        TreeNode1.Text = "未送信"
        TreeNode2.ImageIndex = 2
        TreeNode2.Name = "SendAfter"
        TreeNode2.SelectedImageIndex = 2
        TreeNode2.Tag = "2"
        TreeNode2.Text = "送信"
        TreeNode3.ImageIndex = 2
        TreeNode3.Name = "Receive"
        TreeNode3.SelectedImageIndex = 2
        TreeNode3.Tag = "3"
        TreeNode3.Text = "受信"
        TreeNode4.ImageIndex = 0
        TreeNode4.Name = "root"
        TreeNode4.SelectedImageIndex = 1
        TreeNode4.Tag = "0"
        TreeNode4.Text = "ログ"
        Me.TreeView.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode4})
        Me.TreeView.SelectedImageIndex = 1
        Me.TreeView.ShowRootLines = False
        Me.TreeView.Size = New System.Drawing.Size(211, 344)
        Me.TreeView.TabIndex = 0
        '
        'TreeNodeImageList
        '
        Me.TreeNodeImageList.ImageStream = CType(resources.GetObject("TreeNodeImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.TreeNodeImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.TreeNodeImageList.Images.SetKeyName(0, "TreeItem3.bmp")
        Me.TreeNodeImageList.Images.SetKeyName(1, "TreeItem2.bmp")
        Me.TreeNodeImageList.Images.SetKeyName(2, "TreeItem1.bmp")
        Me.TreeNodeImageList.Images.SetKeyName(3, "LogList1.bmp")
        Me.TreeNodeImageList.Images.SetKeyName(4, "LogList2.bmp")
        Me.TreeNodeImageList.Images.SetKeyName(5, "LogList3.bmp")
        Me.TreeNodeImageList.Images.SetKeyName(6, "LogList4.bmp")
        '
        'ListView
        '
        Me.ListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView.FullRowSelect = True
        Me.ListView.Location = New System.Drawing.Point(0, 0)
        Me.ListView.Name = "ListView"
        Me.ListView.Size = New System.Drawing.Size(417, 344)
        Me.ListView.SmallImageList = Me.TreeNodeImageList
        Me.ListView.TabIndex = 0
        Me.ListView.UseCompatibleStateImageBehavior = False
        Me.ListView.View = System.Windows.Forms.View.Details
        '
        'MenuStrip
        '
        Me.MenuStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.ViewToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(632, 26)
        Me.MenuStrip.TabIndex = 0
        Me.MenuStrip.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UpdateToolStripMenuItem, Me.ToolStripSeparator1, Me.ToolStripSeparator2, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(62, 22)
        Me.FileToolStripMenuItem.Text = "操作(&A)"
        '
        'UpdateToolStripMenuItem
        '
        Me.UpdateToolStripMenuItem.Image = CType(resources.GetObject("UpdateToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UpdateToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.UpdateToolStripMenuItem.Name = "UpdateToolStripMenuItem"
        Me.UpdateToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.UpdateToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.UpdateToolStripMenuItem.Text = "最新の情報に更新(&F)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(208, 6)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(208, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ExitToolStripMenuItem.Text = "FAX情報表示の終了(&X)"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DelToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(61, 22)
        Me.EditToolStripMenuItem.Text = "編集(&E)"
        '
        'DelToolStripMenuItem
        '
        Me.DelToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.DelToolStripMenuItem.Image = CType(resources.GetObject("DelToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DelToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.DelToolStripMenuItem.Name = "DelToolStripMenuItem"
        Me.DelToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.DelToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.DelToolStripMenuItem.Text = "削除(&D)"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarToolStripMenuItem, Me.StatusBarToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(62, 22)
        Me.ViewToolStripMenuItem.Text = "表示(&V)"
        '
        'ToolBarToolStripMenuItem
        '
        Me.ToolBarToolStripMenuItem.Checked = True
        Me.ToolBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarToolStripMenuItem.Name = "ToolBarToolStripMenuItem"
        Me.ToolBarToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.ToolBarToolStripMenuItem.Text = "ツール バー(&T)"
        '
        'StatusBarToolStripMenuItem
        '
        Me.StatusBarToolStripMenuItem.Checked = True
        Me.StatusBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StatusBarToolStripMenuItem.Name = "StatusBarToolStripMenuItem"
        Me.StatusBarToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.StatusBarToolStripMenuItem.Text = "ステータス バー(&S)"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewerToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(74, 22)
        Me.ToolsToolStripMenuItem.Text = "ツール(&T)"
        '
        'ViewerToolStripMenuItem
        '
        Me.ViewerToolStripMenuItem.Image = CType(resources.GetObject("ViewerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ViewerToolStripMenuItem.Name = "ViewerToolStripMenuItem"
        Me.ViewerToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.ViewerToolStripMenuItem.Text = "ビューア(&V)"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(75, 22)
        Me.HelpToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Image = CType(resources.GetObject("AboutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.AboutToolStripMenuItem.Text = "FAX情報表示 のバージョン情報(&A)..."
        '
        'ToolStrip
        '
        Me.ToolStrip.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UpdateToolStripButton, Me.ViewToolStripButton, Me.ToolStripSeparator7, Me.AboutToolStripButton})
        Me.ToolStrip.Location = New System.Drawing.Point(3, 26)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(87, 25)
        Me.ToolStrip.TabIndex = 0
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'UpdateToolStripButton
        '
        Me.UpdateToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UpdateToolStripButton.Image = CType(resources.GetObject("UpdateToolStripButton.Image"), System.Drawing.Image)
        Me.UpdateToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.UpdateToolStripButton.Name = "UpdateToolStripButton"
        Me.UpdateToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.UpdateToolStripButton.ToolTipText = "最新の情報に更新"
        '
        'ViewToolStripButton
        '
        Me.ViewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ViewToolStripButton.Image = CType(resources.GetObject("ViewToolStripButton.Image"), System.Drawing.Image)
        Me.ViewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.ViewToolStripButton.Name = "ViewToolStripButton"
        Me.ViewToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ViewToolStripButton.ToolTipText = "ビューア"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'AboutToolStripButton
        '
        Me.AboutToolStripButton.Checked = True
        Me.AboutToolStripButton.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AboutToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AboutToolStripButton.Image = CType(resources.GetObject("AboutToolStripButton.Image"), System.Drawing.Image)
        Me.AboutToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.AboutToolStripButton.Name = "AboutToolStripButton"
        Me.AboutToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.AboutToolStripButton.ToolTipText = "バージョン情報"
        '
        'AxSFCSEnv1
        '
        Me.AxSFCSEnv1.Enabled = True
        Me.AxSFCSEnv1.Location = New System.Drawing.Point(15, 266)
        Me.AxSFCSEnv1.Name = "AxSFCSEnv1"
        Me.AxSFCSEnv1.OcxState = CType(resources.GetObject("AxSFCSEnv1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxSFCSEnv1.Size = New System.Drawing.Size(29, 30)
        Me.AxSFCSEnv1.TabIndex = 1
        '
        'AxSFCSLogQue1
        '
        Me.AxSFCSLogQue1.Enabled = True
        Me.AxSFCSLogQue1.Location = New System.Drawing.Point(54, 266)
        Me.AxSFCSLogQue1.Name = "AxSFCSLogQue1"
        Me.AxSFCSLogQue1.OcxState = CType(resources.GetObject("AxSFCSLogQue1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxSFCSLogQue1.Size = New System.Drawing.Size(29, 30)
        Me.AxSFCSLogQue1.TabIndex = 2
        '
        'AxSFCSLogRecv1
        '
        Me.AxSFCSLogRecv1.Enabled = True
        Me.AxSFCSLogRecv1.Location = New System.Drawing.Point(93, 266)
        Me.AxSFCSLogRecv1.Name = "AxSFCSLogRecv1"
        Me.AxSFCSLogRecv1.OcxState = CType(resources.GetObject("AxSFCSLogRecv1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxSFCSLogRecv1.Size = New System.Drawing.Size(29, 30)
        Me.AxSFCSLogRecv1.TabIndex = 3
        '
        'AxSFCSLogSned1
        '
        Me.AxSFCSLogSned1.Enabled = True
        Me.AxSFCSLogSned1.Location = New System.Drawing.Point(132, 266)
        Me.AxSFCSLogSned1.Name = "AxSFCSLogSned1"
        Me.AxSFCSLogSned1.OcxState = CType(resources.GetObject("AxSFCSLogSned1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxSFCSLogSned1.Size = New System.Drawing.Size(29, 30)
        Me.AxSFCSLogSned1.TabIndex = 4
        '
        'MainFrame
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(632, 418)
        Me.Controls.Add(Me.ToolStripContainer)
        Me.Name = "MainFrame"
        Me.Text = "FAX情報表示"
        Me.ToolStripContainer.BottomToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer.BottomToolStripPanel.PerformLayout()
        Me.ToolStripContainer.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer.ResumeLayout(False)
        Me.ToolStripContainer.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel2.ResumeLayout(False)
        Me.SplitContainer.ResumeLayout(False)
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        CType(Me.AxSFCSEnv1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxSFCSLogQue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxSFCSLogRecv1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxSFCSLogSned1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStripContainer As System.Windows.Forms.ToolStripContainer
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents PopupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PopViwerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PopDelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeView As System.Windows.Forms.TreeView
    Friend WithEvents TreeNodeImageList As System.Windows.Forms.ImageList
    Friend WithEvents ListView As System.Windows.Forms.ListView
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents UpdateToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ViewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents AxSFCSEnv1 As AxSFCSLib.AxSFCSEnv
    Friend WithEvents AxSFCSLogRecv1 As AxSFCSLib.AxSFCSLogRecv
    Friend WithEvents AxSFCSLogQue1 As AxSFCSLib.AxSFCSLogQue
    Friend WithEvents AxSFCSLogSned1 As AxSFCSLib.AxSFCSLogSned

End Class
