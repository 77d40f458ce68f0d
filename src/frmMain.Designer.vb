Option Strict Off
Option Explicit On

Partial Friend Class frmMain
#Region "Windows フォーム デザイナによって生成されたコード "
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	'Windows フォーム デザイナーで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents TreeItemImageList As AxMSComctlLib.AxImageList
    Public WithEvents picSplitter As System.Windows.Forms.PictureBox
    Public WithEvents tvTreeView As AxMSComctlLib.AxTreeView
    Public WithEvents lvListView As AxComctlLib.AxListView
    Public WithEvents tbToolBar As AxMSComctlLib.AxToolbar
    Public WithEvents sbStatusBar As AxMSComctlLib.AxStatusBar
    Public WithEvents imlToolbarIcons As AxMSComctlLib.AxImageList
    Public WithEvents ListViewImageList As AxComctlLib.AxImageList
    Public WithEvents SFCSLogRecv1 As AxSFCSLib.AxSFCSLogRecv
    Public WithEvents SFCSLogSend1 As AxSFCSLib.AxSFCSLogSned
    Public WithEvents SFCSLogQue1 As AxSFCSLib.AxSFCSLogQue
    Public WithEvents SFCSEnv1 As AxSFCSLib.AxSFCSEnv
    Public WithEvents imgSplitter As System.Windows.Forms.PictureBox
    Public WithEvents mnu操作最新の情報に更新 As System.Windows.Forms.MenuItem
    Public WithEvents mnu操作FAX情報表示の終了 As System.Windows.Forms.MenuItem
    Public WithEvents mnu操作 As System.Windows.Forms.MenuItem
    Public WithEvents mnuEdit削除 As System.Windows.Forms.MenuItem
    Public WithEvents mnuEdit As System.Windows.Forms.MenuItem
    Public WithEvents mnuViewToolbar As System.Windows.Forms.MenuItem
    Public WithEvents mnuViewStatusBar As System.Windows.Forms.MenuItem
    Public WithEvents mnuView As System.Windows.Forms.MenuItem
    Public WithEvents mnuToolsビューア As System.Windows.Forms.MenuItem
    Public WithEvents mnuTools As System.Windows.Forms.MenuItem
    Public WithEvents mnuHelpAbout As System.Windows.Forms.MenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Public MainMenu1 As System.Windows.Forms.MainMenu
    Public WithEvents mnuMouseDownビューア As System.Windows.Forms.MenuItem
    Public WithEvents mnuMouseDownBar0 As System.Windows.Forms.MenuItem
    Public WithEvents mnuMouseDown削除 As System.Windows.Forms.MenuItem
    Public WithEvents mnuMouseDown As System.Windows.Forms.MenuItem
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip1.Active = True
        Me.TreeItemImageList = New AxMSComctlLib.AxImageList
        Me.picSplitter = New System.Windows.Forms.PictureBox
        Me.tvTreeView = New AxMSComctlLib.AxTreeView
        Me.lvListView = New AxComctlLib.AxListView
        Me.tbToolBar = New AxMSComctlLib.AxToolbar
        Me.sbStatusBar = New AxMSComctlLib.AxStatusBar
        Me.imlToolbarIcons = New AxMSComctlLib.AxImageList
        Me.ListViewImageList = New AxComctlLib.AxImageList
        Me.SFCSLogRecv1 = New AxSFCSLib.AxSFCSLogRecv
        Me.SFCSLogSend1 = New AxSFCSLib.AxSFCSLogSned
        Me.SFCSLogQue1 = New AxSFCSLib.AxSFCSLogQue
        Me.SFCSEnv1 = New AxSFCSLib.AxSFCSEnv
        Me.imgSplitter = New System.Windows.Forms.PictureBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnu操作 = New System.Windows.Forms.MenuItem
        Me.mnu操作最新の情報に更新 = New System.Windows.Forms.MenuItem
        Me.mnu操作FAX情報表示の終了 = New System.Windows.Forms.MenuItem
        Me.mnuEdit = New System.Windows.Forms.MenuItem
        Me.mnuEdit削除 = New System.Windows.Forms.MenuItem
        Me.mnuView = New System.Windows.Forms.MenuItem
        Me.mnuViewToolbar = New System.Windows.Forms.MenuItem
        Me.mnuViewStatusBar = New System.Windows.Forms.MenuItem
        Me.mnuTools = New System.Windows.Forms.MenuItem
        Me.mnuToolsビューア = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuHelpAbout = New System.Windows.Forms.MenuItem
        Me.mnuMouseDown = New System.Windows.Forms.MenuItem
        Me.mnuMouseDownビューア = New System.Windows.Forms.MenuItem
        Me.mnuMouseDownBar0 = New System.Windows.Forms.MenuItem
        Me.mnuMouseDown削除 = New System.Windows.Forms.MenuItem
        CType(Me.TreeItemImageList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tvTreeView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lvListView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbToolBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbStatusBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imlToolbarIcons, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ListViewImageList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SFCSLogRecv1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SFCSLogSend1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SFCSLogQue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SFCSEnv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Text = "FAX情報表示"
        Me.ClientSize = New System.Drawing.Size(593, 355)
        Me.Location = New System.Drawing.Point(11, 30)
        Me.Icon = CType(resources.GetObject("frmMain.Icon"), System.Drawing.Icon)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Visible = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.ControlBox = True
        Me.Enabled = True
        Me.KeyPreview = False
        Me.MaximizeBox = True
        Me.MinimizeBox = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = True
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "frmMain"
        Me.TreeItemImageList.OcxState = CType(resources.GetObject("TreeItemImageList.OcxState"), System.Windows.Forms.AxHost.State)
        Me.TreeItemImageList.Location = New System.Drawing.Point(208, 280)
        Me.TreeItemImageList.Name = "TreeItemImageList"
        Me.picSplitter.BackColor = System.Drawing.Color.FromArgb(128, 128, 128)
        Me.picSplitter.Size = New System.Drawing.Size(5, 310)
        Me.picSplitter.Location = New System.Drawing.Point(592, 31)
        Me.picSplitter.TabIndex = 4
        Me.picSplitter.Visible = False
        Me.picSplitter.Dock = System.Windows.Forms.DockStyle.None
        Me.picSplitter.CausesValidation = True
        Me.picSplitter.Enabled = True
        Me.picSplitter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picSplitter.Cursor = System.Windows.Forms.Cursors.Default
        Me.picSplitter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picSplitter.TabStop = True
        Me.picSplitter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Normal
        Me.picSplitter.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.picSplitter.Name = "picSplitter"
        Me.tvTreeView.OcxState = CType(resources.GetObject("tvTreeView.OcxState"), System.Windows.Forms.AxHost.State)
        Me.tvTreeView.Size = New System.Drawing.Size(134, 302)
        Me.tvTreeView.Location = New System.Drawing.Point(0, 32)
        Me.tvTreeView.TabIndex = 3
        Me.tvTreeView.Name = "tvTreeView"
        Me.lvListView.OcxState = CType(resources.GetObject("lvListView.OcxState"), System.Windows.Forms.AxHost.State)
        Me.lvListView.Size = New System.Drawing.Size(445, 240)
        Me.lvListView.Location = New System.Drawing.Point(136, 32)
        Me.lvListView.TabIndex = 2
        Me.lvListView.Visible = False
        Me.lvListView.Name = "lvListView"
        Me.tbToolBar.OcxState = CType(resources.GetObject("tbToolBar.OcxState"), System.Windows.Forms.AxHost.State)
        Me.tbToolBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbToolBar.Size = New System.Drawing.Size(593, 28)
        Me.tbToolBar.Location = New System.Drawing.Point(0, 0)
        Me.tbToolBar.TabIndex = 1
        Me.tbToolBar.Name = "tbToolBar"
        Me.sbStatusBar.OcxState = CType(resources.GetObject("sbStatusBar.OcxState"), System.Windows.Forms.AxHost.State)
        Me.sbStatusBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.sbStatusBar.Size = New System.Drawing.Size(593, 18)
        Me.sbStatusBar.Location = New System.Drawing.Point(0, 337)
        Me.sbStatusBar.TabIndex = 0
        Me.sbStatusBar.Name = "sbStatusBar"
        Me.imlToolbarIcons.OcxState = CType(resources.GetObject("imlToolbarIcons.OcxState"), System.Windows.Forms.AxHost.State)
        Me.imlToolbarIcons.Location = New System.Drawing.Point(152, 280)
        Me.imlToolbarIcons.Name = "imlToolbarIcons"
        Me.ListViewImageList.OcxState = CType(resources.GetObject("ListViewImageList.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ListViewImageList.Location = New System.Drawing.Point(264, 280)
        Me.ListViewImageList.Name = "ListViewImageList"
        Me.SFCSLogRecv1.OcxState = CType(resources.GetObject("SFCSLogRecv1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.SFCSLogRecv1.Location = New System.Drawing.Point(528, 280)
        Me.SFCSLogRecv1.Name = "SFCSLogRecv1"
        Me.SFCSLogSend1.OcxState = CType(resources.GetObject("SFCSLogSend1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.SFCSLogSend1.Location = New System.Drawing.Point(480, 280)
        Me.SFCSLogSend1.Name = "SFCSLogSend1"
        Me.SFCSLogQue1.OcxState = CType(resources.GetObject("SFCSLogQue1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.SFCSLogQue1.Location = New System.Drawing.Point(432, 280)
        Me.SFCSLogQue1.Name = "SFCSLogQue1"
        Me.SFCSEnv1.OcxState = CType(resources.GetObject("SFCSEnv1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.SFCSEnv1.Location = New System.Drawing.Point(384, 280)
        Me.SFCSEnv1.Name = "SFCSEnv1"
        Me.imgSplitter.Size = New System.Drawing.Size(10, 312)
        Me.imgSplitter.Location = New System.Drawing.Point(131, 32)
        Me.imgSplitter.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.imgSplitter.Enabled = True
        Me.imgSplitter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Normal
        Me.imgSplitter.Visible = True
        Me.imgSplitter.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.imgSplitter.Name = "imgSplitter"
        Me.mnu操作.Text = "操作（&A）"
        Me.mnu操作.Checked = False
        Me.mnu操作.Enabled = True
        Me.mnu操作.Visible = True
        Me.mnu操作.MdiList = False
        Me.mnu操作最新の情報に更新.Text = "最新の情報に更新（&F）"
        Me.mnu操作最新の情報に更新.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.mnu操作最新の情報に更新.Checked = False
        Me.mnu操作最新の情報に更新.Enabled = True
        Me.mnu操作最新の情報に更新.Visible = True
        Me.mnu操作最新の情報に更新.MdiList = False
        Me.mnu操作FAX情報表示の終了.Text = "FAX情報表示の終了（&X）"
        Me.mnu操作FAX情報表示の終了.Checked = False
        Me.mnu操作FAX情報表示の終了.Enabled = True
        Me.mnu操作FAX情報表示の終了.Visible = True
        Me.mnu操作FAX情報表示の終了.MdiList = False
        Me.mnuEdit.Text = "編集(&E)"
        Me.mnuEdit.Checked = False
        Me.mnuEdit.Enabled = True
        Me.mnuEdit.Visible = True
        Me.mnuEdit.MdiList = False
        Me.mnuEdit削除.Text = "削除（&D）"
        Me.mnuEdit削除.Checked = False
        Me.mnuEdit削除.Enabled = True
        Me.mnuEdit削除.Visible = True
        Me.mnuEdit削除.MdiList = False
        Me.mnuView.Text = "表示(&V)"
        Me.mnuView.Checked = False
        Me.mnuView.Enabled = True
        Me.mnuView.Visible = True
        Me.mnuView.MdiList = False
        Me.mnuViewToolbar.Text = "ﾂｰﾙ ﾊﾞｰ(&T)"
        Me.mnuViewToolbar.Checked = True
        Me.mnuViewToolbar.Enabled = True
        Me.mnuViewToolbar.Visible = True
        Me.mnuViewToolbar.MdiList = False
        Me.mnuViewStatusBar.Text = "ｽﾃｰﾀｽ ﾊﾞｰ(&B)"
        Me.mnuViewStatusBar.Checked = True
        Me.mnuViewStatusBar.Enabled = True
        Me.mnuViewStatusBar.Visible = True
        Me.mnuViewStatusBar.MdiList = False
        Me.mnuTools.Text = "ツール(&T)"
        Me.mnuTools.Checked = False
        Me.mnuTools.Enabled = True
        Me.mnuTools.Visible = True
        Me.mnuTools.MdiList = False
        Me.mnuToolsビューア.Text = "ビューア（&V）"
        Me.mnuToolsビューア.Checked = False
        Me.mnuToolsビューア.Enabled = True
        Me.mnuToolsビューア.Visible = True
        Me.mnuToolsビューア.MdiList = False
        Me.mnuHelp.Text = "ヘルプ(&H)"
        Me.mnuHelp.Checked = False
        Me.mnuHelp.Enabled = True
        Me.mnuHelp.Visible = True
        Me.mnuHelp.MdiList = False
        Me.mnuHelpAbout.Text = "バージョン情報(&A)..."
        Me.mnuHelpAbout.Checked = False
        Me.mnuHelpAbout.Enabled = True
        Me.mnuHelpAbout.Visible = True
        Me.mnuHelpAbout.MdiList = False
        Me.mnuMouseDown.Text = "hidden"
        Me.mnuMouseDown.Enabled = False
        Me.mnuMouseDown.Visible = False
        Me.mnuMouseDown.Checked = False
        Me.mnuMouseDown.MdiList = False
        Me.mnuMouseDownビューア.Text = "ビューア（&V）"
        Me.mnuMouseDownビューア.Checked = False
        Me.mnuMouseDownビューア.Enabled = True
        Me.mnuMouseDownビューア.Visible = True
        Me.mnuMouseDownビューア.MdiList = False
        Me.mnuMouseDownBar0.Text = "-"
        Me.mnuMouseDownBar0.Checked = False
        Me.mnuMouseDownBar0.Enabled = True
        Me.mnuMouseDownBar0.Visible = True
        Me.mnuMouseDownBar0.MdiList = False
        Me.mnuMouseDown削除.Text = "削除（&D）"
        Me.mnuMouseDown削除.Checked = False
        Me.mnuMouseDown削除.Enabled = True
        Me.mnuMouseDown削除.Visible = True
        Me.mnuMouseDown削除.MdiList = False
        Me.Controls.Add(TreeItemImageList)
        Me.Controls.Add(picSplitter)
        Me.Controls.Add(tvTreeView)
        Me.Controls.Add(lvListView)
        Me.Controls.Add(tbToolBar)
        Me.Controls.Add(sbStatusBar)
        Me.Controls.Add(imlToolbarIcons)
        Me.Controls.Add(ListViewImageList)
        Me.Controls.Add(SFCSLogRecv1)
        Me.Controls.Add(SFCSLogSend1)
        Me.Controls.Add(SFCSLogQue1)
        Me.Controls.Add(SFCSEnv1)
        Me.Controls.Add(imgSplitter)
        CType(Me.SFCSEnv1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SFCSLogQue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SFCSLogSend1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SFCSLogRecv1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ListViewImageList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imlToolbarIcons, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbStatusBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbToolBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lvListView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tvTreeView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TreeItemImageList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnu操作.Index = 0
        Me.mnuEdit.Index = 1
        Me.mnuView.Index = 2
        Me.mnuTools.Index = 3
        Me.mnuHelp.Index = 4
        Me.mnuMouseDown.Index = 5
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnu操作, Me.mnuEdit, Me.mnuView, Me.mnuTools, Me.mnuHelp, Me.mnuMouseDown})
        Me.mnu操作最新の情報に更新.Index = 0
        Me.mnu操作FAX情報表示の終了.Index = 1
        Me.mnu操作.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnu操作最新の情報に更新, Me.mnu操作FAX情報表示の終了})
        Me.mnuEdit削除.Index = 0
        Me.mnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEdit削除})
        Me.mnuViewToolbar.Index = 0
        Me.mnuViewStatusBar.Index = 1
        Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuViewToolbar, Me.mnuViewStatusBar})
        Me.mnuToolsビューア.Index = 0
        Me.mnuTools.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuToolsビューア})
        Me.mnuHelpAbout.Index = 0
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpAbout})
        Me.mnuMouseDownビューア.Index = 0
        Me.mnuMouseDownBar0.Index = 1
        Me.mnuMouseDown削除.Index = 2
        Me.mnuMouseDown.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMouseDownビューア, Me.mnuMouseDownBar0, Me.mnuMouseDown削除})
        Me.Menu = Me.MainMenu1
    End Sub
#End Region
End Class
