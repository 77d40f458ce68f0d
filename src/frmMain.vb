' Main window of a viewer for a fax program's logs of unsent, sent and received faxes: a tree on
' the left picks a log, a list on the right shows its records, and a draggable splitter divides
' the two. frmMain_Load stops on a second copy or a missing folder. Otherwise it loads the three
' log components (SFCSLogQue1, SFCSLogSend1, SFCSLogRecv1), restores the saved window bounds and
' builds the tree; frmMain_Closed saves the bounds and releases the logs only when that load
' finished. A node choice flows through SelectListItem and ViewListView into one of three fill
' routines that copy numbered record fields into 34 columns. Row commands open the selected row's
' file in an external viewer or send the selected rows' job IDs to a log component as a delete
' request. Sizes are kept in twips and turned into pixels by the VB6 compatibility helpers.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility

''' <summary>
''' Friend, so only code in this assembly can create the form or read DefInstance.
''' </summary>
Friend Class frmMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Registers the new form as the shared default instance in two cases: when DefInstance is
	''' building it (m_InitializingDefInstance is True), or when this form's type declares the
	''' program's entry point, in which case the first one built wins. Any other New frmMain is an
	''' independent window, and DefInstance keeps the form it already had.
	''' </summary>
	Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				' Guards the reflection lookup. If it throws (for example when EntryPoint is
				' Nothing in an assembly without one), the error is swallowed and the form just
				' doesn't become the default.
				Try
					'スタートアップ フォームについては、最初に作成されたインスタンスが既定インスタンスになります。
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If

		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()

	End Sub

#Region "アップグレード ウィザードのサポート コード"
	''' <summary>
	''' The shared window handed out by DefInstance; it is replaced whenever it is Nothing or has
	''' been disposed.
	''' </summary>
	Private Shared m_vb6FormDefInstance As frmMain
	''' <summary>
	''' True only while the New call inside DefInstance runs, so the constructor registers the form
	''' even when it isn't the startup form.
	''' </summary>
	Private Shared m_InitializingDefInstance As Boolean
	''' <summary>
	''' Lazily creates the shared form. After the user closes the window and it is disposed, the
	''' next read builds a fresh one instead of returning the dead object. The setter stores any
	''' value with no check, so assigning Nothing makes the next read create a new form.
	''' </summary>
	Public Shared Property DefInstance() As frmMain
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmMain()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmMain)
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region

	''' <summary>
	''' Minimum gap, in twips, that the dragged preview bar keeps from either edge of the form;
	''' SizeControls uses three times this (1500 twips) when it lays out the panes. At 96 DPI there
	''' are 15 twips to a pixel, so 500 twips is about 33 pixels.
	''' </summary>
	Private Const s_cstSplitLimit As Short = 500
	
    ''' <summary>
    ''' Values for s_iMouseClickMode. Only their being different matters, since the code only ever
    ''' tests for equality.
    ''' </summary>
    Private Const s_cstMouseClickMode_Non As Short = 100
	Private Const s_cstMouseClickMode_RightClick As Short = 300
	
	''' <summary>
	''' Set True only after the startup checks pass and all three logs are loaded. frmMain_Closed
	''' tests it, so a window shut by a failed check neither saves its bounds nor releases logs that
	''' were never loaded.
	''' </summary>
	Private s_bPgmRun As Boolean
	''' <summary>
	''' True from MouseDown to MouseUp on imgSplitter, so MouseMove moves the preview bar only
	''' during a drag.
	''' </summary>
	Private s_bSplitterMouseDown As Boolean
	''' <summary>
	''' Set to the right-click value by the list's MouseDown and cleared by its MouseUp, so
	''' lvListView_ItemClick can see whether the click that picked a row was made with the right
	''' button.
	''' </summary>
	Private s_iMouseClickMode As Short
	''' <summary>
	''' Sort-direction toggle shared by all columns; False means the next column click sorts
	''' ascending.
	''' </summary>
	Private s_bListViewSort As Boolean
	
	''' <summary>
	''' Win32 POINT layout of two 32-bit integers, filled by GetCursorPos and rewritten in place by
	''' ScreenToClient.
	''' </summary>
	Private Structure POINTAPI
		Dim x As Integer
		Dim y As Integer
	End Structure
	
    ''' <summary>
    ''' GetCursorPos gives the pointer position in screen pixels. ScreenToClient rewrites that point
    ''' relative to the given window's client area. Both return nonzero on success.
    ''' </summary>
    Private Declare Function GetCursorPos Lib "user32" (ByRef lpPoint As POINTAPI) As Integer
    Private Declare Function ScreenToClient Lib "user32" (ByVal hwnd As Integer, ByRef lpPoint As POINTAPI) As Integer

    ''' <summary>
    ''' Startup runs in a fixed order: the single-copy check, the installation check, six folder
    ''' checks, then a service check that only warns, then the log loads, window bounds and tree.
    ''' Each fatal check shows a message, closes the form and calls End. s_bPgmRun is still False at
    ''' that point, so the closing handler saves and releases nothing.
    ''' </summary>
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        s_bPgmRun = False

        'すでに起動されているプログラムは終了する - FAX情報表示
        If (UBound(Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)) > 0) Then
            MsgBox("すでに「FAX情報表示」は起動されています。", MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "FAX情報表示")
            ' End stops the process at once, so none of the later startup steps run after a failed
            ' check.
            Me.Close()
            End
        End If

        'STARFAXがインストールされていない、もしくは初期設定がされていない場合は終了する
        If (SFCSEnv1.CheckInstall() <> 0) Then
            MsgBox("STARFAX がインストールされていない、" & vbNewLine & "もしくは STARFAX 環境設定プログラム でフォルダ環境が設定されていません。", MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "FAX情報表示")
            Me.Close()
            End
        End If

        '受信情報フォルダが存在しない場合は終了する
        If (SFCSEnv1.CheckSubFolder(1) <> 0) Then
            MsgBox("受信情報フォルダが存在しません。" & vbNewLine & "STARFAX を１度起動することにより、" & vbNewLine & "受信情報フォルダが作成されます。", MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "FAX情報表示")
            Me.Close()
            End
        End If

        '送信情報フォルダが存在しない場合は終了する
        If (SFCSEnv1.CheckSubFolder(2) <> 0) Then
            MsgBox("送信情報フォルダが存在しません。" & vbNewLine & "STARFAX を１度起動することにより、" & vbNewLine & "送信情報フォルダが作成されます。", MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "FAX情報表示")
            Me.Close()
            End
        End If

        '未送信情報フォルダが存在しない場合は終了する
        If (SFCSEnv1.CheckSubFolder(3) <> 0) Then
            MsgBox("未送信情報フォルダが存在しません。" & vbNewLine & "STARFAX を１度起動することにより、" & vbNewLine & "未送信情報フォルダが作成されます。", MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "FAX情報表示")
            Me.Close()
            End
        End If

        '受信情報削除命令フォルダが存在しない場合は終了する
        If (SFCSEnv1.CheckSubFolder(4) <> 0) Then
            MsgBox("受信情報削除命令フォルダが存在しません。" & vbNewLine & "STARFAX を１度起動することにより、" & vbNewLine & "受信情報削除命令フォルダが作成されます。", MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "FAX情報表示")
            Me.Close()
            End
        End If

        '送信情報削除命令フォルダが存在しない場合は終了する
        If (SFCSEnv1.CheckSubFolder(5) <> 0) Then
            MsgBox("送信情報削除命令フォルダが存在しません。" & vbNewLine & "STARFAX を１度起動することにより、" & vbNewLine & "送信情報削除命令フォルダが作成されます。", MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "FAX情報表示")
            Me.Close()
            End
        End If

        '未送信情報削除命令フォルダが存在しない場合は終了する
        If (SFCSEnv1.CheckSubFolder(6) <> 0) Then
            MsgBox("未送信情報削除命令フォルダが存在しません。" & vbNewLine & "STARFAX を１度起動することにより、" & vbNewLine & "未送信情報削除命令フォルダが作成されます。", MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "FAX情報表示")
            Me.Close()
            End
        End If

        'STARFAXが動作していない場合は、警告を表示（フォルダは作成されているのだが...）
        If (SFCSEnv1.CheckServiceStatus = 0) Then
            ' Unlike the checks above, this one lets startup continue: the logs can still be read,
            ' and only delete requests made later wait on the service.
            MsgBox("STARFAX が動作していないので、" & vbNewLine & "各種削除命令ファイルを作成しても、実際に削除動作は行われません。", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "FAX情報表示")
        End If

        '起動時の確認ここまで

        '以下、起動時に読み込む処理
        SFCSLogQue1.Load(1)     '未送信情報ファイル
        SFCSLogSend1.Load(1)    '送信情報ファイル
        SFCSLogRecv1.Load(1)    '受信情報ファイル

        ' From here on, frmMain_Closed will save the window bounds and call Release on each of the
        ' three logs, matching the three Load calls just made.
        s_bPgmRun = True

        'ウィンドウの位置とサイズを設定する
        Me.Left = VB6.TwipsToPixelsX(CSng(GetSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, "Settings", "MainLeft", CStr(1000))))
        ' Bounds are read in twips from the Settings section stored under the assembly name. The
        ' defaults of 1000, 1000, 9015 and 6015 twips are about 67, 67, 601 and 401 pixels at 96
        ' DPI. A stored value that isn't numeric makes CSng throw.
        Me.Top = VB6.TwipsToPixelsY(CSng(GetSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, "Settings", "MainTop", CStr(1000))))
        Me.Width = VB6.TwipsToPixelsX(CSng(GetSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, "Settings", "MainWidth", CStr(9015))))
        Me.Height = VB6.TwipsToPixelsY(CSng(GetSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, "Settings", "MainHeight", CStr(6015))))

        'ツリーコンポーネントの表示設定
        Dim n As MSComctlLib.Node
        ' Node order matters. The root is index 1, and the children 未送信, 送信 and 受信 become indexes
        ' 2, 3 and 4, which lvListView_DblClick relies on. The child texts must also equal the
        ' strings compared in ViewListView, mnuActionDelete and both refresh handlers.
        n = tvTreeView.Nodes.Add(, , "r", "ログ", 3)    'タイトル
        n = tvTreeView.Nodes.Add("r", MSComctlLib.TreeRelationshipConstants.tvwChild, "ra", "未送信", 1) '未送信
        n = tvTreeView.Nodes.Add("r", MSComctlLib.TreeRelationshipConstants.tvwChild, "rb", "送信", 1) '送信
        n = tvTreeView.Nodes.Add("r", MSComctlLib.TreeRelationshipConstants.tvwChild, "rc", "受信", 1) '受信

        ' Starts on the root, so the list opens on the three-row overview that SelectListItemLog
        ' builds.
        tvTreeView.Nodes.Item(1).Selected = True

        lvListView.Visible = True
        SelectListItemLog() '全てのログを表示

    End Sub

    ''' <summary>
    ''' Runs on a normal close and also when the exit menu calls it directly just before End. Bounds
    ''' are not saved while minimized, so a minimized window's position and size don't overwrite the
    ''' last normal ones. ViewMode and the three Release calls happen whatever the window state.
    ''' </summary>
    Private Sub frmMain_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        If s_bPgmRun Then
            'ウィンドウの位置とサイズをレジストリに書きこむ
            If (Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized) Then
                '最小化されていない場合のレジストリ
                SaveSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, "Settings", "MainLeft", (CStr(VB6.PixelsToTwipsX(Me.Left))))
                SaveSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, "Settings", "MainTop", (CStr(VB6.PixelsToTwipsY(Me.Top))))
                SaveSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, "Settings", "MainWidth", (CStr(VB6.PixelsToTwipsX(Me.Width))))
                SaveSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, "Settings", "MainHeight", (CStr(VB6.PixelsToTwipsY(Me.Height))))
            End If
            'リストビューのスタイルを記録する
            SaveSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, "Settings", "ViewMode", (lvListView.View))

            'ライブラリ終了処理-ログデータ
            SFCSLogQue1.Release()
            SFCSLogSend1.Release()
            SFCSLogRecv1.Release()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the form at least 3000 twips wide (200 pixels at 96 DPI), then lays out the panes
    ''' again around the splitter's current position. SizeControls may move the splitter when the
    ''' new width can no longer hold it.
    ''' </summary>
    Private Sub frmMain_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Dim lTwipsLeft As Single

        On Error Resume Next
        If VB6.PixelsToTwipsX(Me.Width) < 3000 Then
            Me.Width = VB6.TwipsToPixelsX(3000)
        End If

        lTwipsLeft = VB6.PixelsToTwipsX(imgSplitter.Left)
        SizeControls(lTwipsLeft)

    End Sub

    ''' <summary>
    ''' Starts a drag by placing the preview bar picSplitter over imgSplitter and showing it; the
    ''' real layout changes only on MouseUp. Button and Shift hold VB6-style codes:
    ''' MouseButtons.Left (&amp;H100000) divides to 1 and Right (&amp;H200000) to 2, while
    ''' Keys.Shift (&amp;H10000) gives 1, Control 2 and Alt 4.
    ''' </summary>
    Private Sub imgSplitter_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgSplitter.MouseDown
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim x As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

        With imgSplitter
            ' The preview bar is half as wide as imgSplitter and 20 twips shorter. For example, a
            ' splitter 4 pixels wide is 60 twips at 96 DPI, so the bar gets 60 \ 2 = 30 twips,
            ' which is 2 pixels.
            picSplitter.SetBounds(.Left, .Top, CInt(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(.Width) \ 2)), CInt(VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(.Height) - 20)))
        End With

        picSplitter.Visible = True
        s_bSplitterMouseDown = True
    End Sub

    ''' <summary>
    ''' Moves only the preview bar while a drag is in progress. eventArgs.X is measured from
    ''' imgSplitter, so adding imgSplitter.Left gives the position within the form. The bar stays
    ''' 500 twips from each edge: with a form 9015 twips wide, a position of 200 becomes 500 and
    ''' 8800 becomes 8515.
    ''' </summary>
    Private Sub imgSplitter_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgSplitter.MouseMove
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim x As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
        Dim lTwipsPos As Single

        If s_bSplitterMouseDown Then
            lTwipsPos = x + VB6.PixelsToTwipsX(imgSplitter.Left)

            'keep the splitter on the screen...
            If lTwipsPos < s_cstSplitLimit Then
                picSplitter.Left = VB6.TwipsToPixelsX(s_cstSplitLimit)
            ElseIf lTwipsPos > (VB6.PixelsToTwipsX(Me.Width) - s_cstSplitLimit) Then
                picSplitter.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - s_cstSplitLimit)
            Else
                picSplitter.Left = VB6.TwipsToPixelsX(lTwipsPos)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Ends the drag by laying out the panes at the preview bar's position and hiding the bar.
    ''' SizeControls clamps more tightly than MouseMove (1500 twips instead of 500), so a bar
    ''' dropped at 600 twips still leaves the tree 1500 twips wide.
    ''' </summary>
    Private Sub imgSplitter_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgSplitter.MouseUp
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim x As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

        SizeControls(VB6.PixelsToTwipsX(picSplitter.Left))
        picSplitter.Visible = False
        s_bSplitterMouseDown = False
    End Sub

    Private Sub TreeView1_DragDrop(ByRef Source As System.Windows.Forms.Control, ByRef x As Single, ByRef y As Single)
        If Source.Equals(imgSplitter.Image) Then
            SizeControls(x)
        End If
    End Sub

    ''' <summary>
    ''' Records a right-button press for lvListView_ItemClick. Other buttons leave the mode
    ''' unchanged, and MouseUp has already set it back to s_cstMouseClickMode_Non after the previous
    ''' click.
    ''' </summary>
    Private Sub lvListView_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxComctlLib.ListViewEvents_MouseDownEvent) Handles lvListView.MouseDownEvent
        If eventArgs.button = VB6.MouseButtonConstants.RightButton Then
            s_iMouseClickMode = s_cstMouseClickMode_RightClick
        End If
    End Sub

    ''' <summary>
    ''' Clears the right-click mode after every release, whatever the button, so a later left click
    ''' isn't taken for a right one.
    ''' </summary>
    Private Sub lvListView_MouseUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxComctlLib.ListViewEvents_MouseUpEvent) Handles lvListView.MouseUpEvent
        s_iMouseClickMode = s_cstMouseClickMode_Non

    End Sub

    ''' <summary>
    ''' Finds the row under the pointer from the cursor position, not from the selection. On the
    ''' root overview, double-clicking one of the three rows selects the matching tree node (index
    ''' 2, 3 or 4) and fills the list as a node click would. On a log view it opens the viewer
    ''' through mnuActionView. A double click on empty space does nothing.
    ''' </summary>
    Private Sub lvListView_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvListView.DblClick
        Dim rc As Object
        Dim di As ComctlLib.ListItem 'DblClickした場所にあったアイテム
        Dim curpos As POINTAPI
        Dim rc2 As Integer
        Dim ty As Object
        rc = GetCursorPos(curpos)
        ' ScreenToClient turns the screen pixels into pixels within the list, and the
        ' multiplication turns them into the twips given to HitTest. At 15 twips per pixel, a
        ' point 10 pixels into the list becomes 150.
        rc2 = ScreenToClient(lvListView.hWnd, curpos)

        di = lvListView.HitTest(curpos.x * VB6.TwipsPerPixelX, curpos.y * VB6.TwipsPerPixelY)

        If Not di Is Nothing Then
            ' The row's default value is read late-bound, since ty is Object and Option Strict is
            ' Off, and it is compared with the three overview row texts. Any other text is
            ' ignored.
            ty = lvListView.ListItems.Item(di.Index).Default
            If tvTreeView.SelectedItem.Index = 1 Then
                If ty = "未送信" Then
                    tvTreeView.Nodes.Item(2).Selected = True

                    SelectListItem(ty)
                ElseIf (ty = "送信") Then
                    tvTreeView.Nodes.Item(3).Selected = True

                    SelectListItem(ty)
                ElseIf (ty = "受信") Then
                    tvTreeView.Nodes.Item(4).Selected = True

                    SelectListItem(ty)
                End If
            Else
                mnuActionView()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Picking a row in a log view turns on toolbar button 3, the viewer menu and the delete menu,
    ''' which mnuActionDisable turns off again; on the root overview nothing changes. When the click
    ''' was a right click, a new two-item menu, with viewer and delete entries wired to the
    ''' mnuMouseDown handlers, replaces the toolbar's previous menu and pops up near the pointer.
    ''' </summary>
    Private Sub lvListView_ItemClick(ByVal eventSender As System.Object, ByVal eventArgs As AxComctlLib.ListViewEvents_ItemClickEvent) Handles lvListView.ItemClick
        Dim rc As Object
        Dim rc2 As Integer
        Dim curpos As POINTAPI
        If tvTreeView.SelectedItem.Index <> 1 Then
            tbToolBar.Buttons.Item(3).Enabled = True
            tbToolBar.Buttons.Item(3).Image = 2
            mnuToolsビューア.Enabled = True
            mnuEdit削除.Enabled = True

            If s_iMouseClickMode = s_cstMouseClickMode_RightClick Then
                'ツールバーにコンテクストメニューを表示する
                Dim m As New System.Windows.Forms.ContextMenu
                rc = GetCursorPos(curpos)
                rc2 = ScreenToClient(tbToolBar.Handle.ToInt32(), curpos)

                ' The old menu is disposed before it is replaced, so repeated right clicks don't
                ' pile up menus; mnuActionDisable disposes the current one in the same way.
                If Not tbToolBar.ContextMenu Is Nothing Then tbToolBar.ContextMenu.Dispose()
                tbToolBar.ContextMenu = m
                tbToolBar.ContextMenu.MenuItems.Add(New System.Windows.Forms.MenuItem("ビューア （&V）", New System.EventHandler(AddressOf mnuMouseDownビューア_Click)))
                tbToolBar.ContextMenu.MenuItems.Add(New System.Windows.Forms.MenuItem("削除 （&D）", New System.EventHandler(AddressOf mnuMouseDown削除_Click)))
                tbToolBar.ContextMenu.Show(Me, New System.Drawing.Point(curpos.x, curpos.y))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sorting applies only to log views, not the one-column overview. ColumnHeader indexes start
    ''' at 1 and SortKey at 0, so clicking the third column (時刻) sorts on key 2. The one shared flag
    ''' flips on every click, so the first click sorts ascending and the next descending, even when
    ''' the second click is on another column.
    ''' </summary>
    Private Sub lvListView_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As AxComctlLib.ListViewEvents_ColumnClickEvent) Handles lvListView.ColumnClick
        If tvTreeView.SelectedItem.Index <> 1 Then
            lvListView.SortKey = (eventArgs.columnHeader.Index - 1)
            lvListView.Sorted = True
            If s_bListViewSort Then
                lvListView.SortOrder = ComctlLib.ListSortOrderConstants.lvwDescending
                s_bListViewSort = False
            Else
                lvListView.SortOrder = ComctlLib.ListSortOrderConstants.lvwAscending
                s_bListViewSort = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Buttons are matched by Key, not by position. ToolBar1 reloads only the log of the selected
    ''' node and then rebuilds the list. With the root selected no branch matches, and
    ''' SelectListItem, given ログ, sets up the 34 columns and adds no rows.
    ''' </summary>
    Private Sub tbToolBar_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As AxMSComctlLib.IToolbarEvents_ButtonClickEvent) Handles tbToolBar.ButtonClick
        ' A statement that raises an error is skipped and the next one still runs, so the list is
        ' rebuilt even when Reload fails.
        On Error Resume Next
        Select Case eventArgs.button.Key
            Case "ToolBar1" '最新の情報に更新
                '未送信情報ファイル
                If (tvTreeView.SelectedItem.Text = "未送信") Then
                    SFCSLogQue1.Reload(1)
                    '送信情報ファイル
                ElseIf (tvTreeView.SelectedItem.Text = "送信") Then
                    SFCSLogSend1.Reload(1)
                    '受信情報ファイル
                ElseIf (tvTreeView.SelectedItem.Text = "受信") Then
                    SFCSLogRecv1.Reload(1)
                End If

                SelectListItem(tvTreeView.SelectedItem.Text)

            Case "ToolBar2" 'ビューア
                mnuActionView()

            Case "ToolBar3" 'ヘルプ
                ' The second argument 1 shows the About form modally, owned by this form;
                ' DefInstance reuses the single About form or builds a new one if it was closed.
                VB6.ShowForm(frmAbout.DefInstance, 1, Me)

        End Select
    End Sub


    ''' <summary>
    ''' Each _Popup handler below forwards to its _Click twin, so a menu opening its submenu acts
    ''' the same as a click on it.
    ''' </summary>
    Public Sub mnuHelpAbout_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpAbout.Popup
        mnuHelpAbout_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuHelpAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpAbout.Click
        VB6.ShowForm(frmAbout.DefInstance, 1, Me)

    End Sub

    Public Sub mnuToolsビューア_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsビューア.Popup
        mnuToolsビューア_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuToolsビューア_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsビューア.Click
        mnuActionView()

    End Sub

    Public Sub mnuMouseDownビューア_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMouseDownビューア.Popup
        mnuMouseDownビューア_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' Also handles the viewer entry of the context menu that lvListView_ItemClick builds.
    ''' </summary>
    Public Sub mnuMouseDownビューア_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMouseDownビューア.Click
        mnuActionView()


    End Sub

    Public Sub mnuViewStatusBar_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewStatusBar.Popup
        mnuViewStatusBar_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' Toggles the check mark and the status bar together, then lays out again at the current
    ''' splitter position, because SizeControls subtracts the status bar's height only while the bar
    ''' is visible.
    ''' </summary>
    Public Sub mnuViewStatusBar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewStatusBar.Click
        mnuViewStatusBar.Checked = Not mnuViewStatusBar.Checked
        sbStatusBar.Visible = mnuViewStatusBar.Checked
        SizeControls(VB6.PixelsToTwipsX(imgSplitter.Left))
    End Sub
    Public Sub mnuViewToolbar_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewToolbar.Popup
        mnuViewToolbar_Click(eventSender, eventArgs)

    End Sub
    ''' <summary>
    ''' Same toggle for the toolbar; SizeControls then starts the panes just below the toolbar, or
    ''' 30 twips from the top when it is hidden.
    ''' </summary>
    Public Sub mnuViewToolbar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewToolbar.Click
        mnuViewToolbar.Checked = Not mnuViewToolbar.Checked
        tbToolBar.Visible = mnuViewToolbar.Checked
        SizeControls(VB6.PixelsToTwipsX(imgSplitter.Left))
    End Sub

    Public Sub mnuEdit削除_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEdit削除.Popup
        mnuEdit削除_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuEdit削除_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEdit削除.Click
        mnuActionDelete()
    End Sub

    Public Sub mnuMouseDown削除_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMouseDown削除.Popup
        mnuMouseDown削除_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' Also handles the delete entry of the context menu that lvListView_ItemClick builds.
    ''' </summary>
    Public Sub mnuMouseDown削除_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMouseDown削除.Click
        mnuActionDelete()
    End Sub

    Public Sub mnu操作FAX情報表示の終了_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnu操作FAX情報表示の終了.Popup
        mnu操作FAX情報表示の終了_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' End stops the process at once, so this handler calls frmMain_Closed itself first to save the
    ''' bounds and view mode and to release the logs.
    ''' </summary>
    Public Sub mnu操作FAX情報表示の終了_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnu操作FAX情報表示の終了.Click
        frmMain_Closed(Me, New System.EventArgs())

        End

    End Sub


    Public Sub mnu操作最新の情報に更新_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnu操作最新の情報に更新.Popup
        mnu操作最新の情報に更新_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' Same reload-then-rebuild as the toolbar's ToolBar1 case, but with no On Error Resume Next,
    ''' so an exception from Reload is not swallowed here.
    ''' </summary>
    Public Sub mnu操作最新の情報に更新_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnu操作最新の情報に更新.Click
        '未送信情報ファイル
        If (tvTreeView.SelectedItem.Text = "未送信") Then
            SFCSLogQue1.Reload(1)
            '送信情報ファイル
        ElseIf (tvTreeView.SelectedItem.Text = "送信") Then
            SFCSLogSend1.Reload(1)
            '受信情報ファイル
        ElseIf (tvTreeView.SelectedItem.Text = "受信") Then
            SFCSLogRecv1.Reload(1)
        End If

        SelectListItem(tvTreeView.SelectedItem.Text)
    End Sub


    ''' <summary>
    ''' Any click on the tree, even on the node already shown, turns off the row commands, because
    ''' the list is rebuilt or left with no row chosen.
    ''' </summary>
    Private Sub tvTreeView_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tvTreeView.ClickEvent
        mnuActionDisable()
    End Sub

    ''' <summary>
    ''' The root (text ログ) shows the overview. Any other node passes its text to SelectListItem, and
    ''' that text must be one of the three strings ViewListView recognises.
    ''' </summary>
    Private Sub tvTreeView_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As AxMSComctlLib.ITreeViewEvents_NodeClickEvent) Handles tvTreeView.NodeClick
        If eventArgs.node._ObjectDefault = "ログ" Then
            SelectListItemLog()
        Else
            SelectListItem(eventArgs.node._ObjectDefault)
        End If
    End Sub

    ''' <summary>
    ''' Lays out tree, splitter and list side by side from the splitter position x, in twips. x is
    ''' ByRef and clamped in place, so a variable passed in also sees the clamped value. For
    ''' example, with the form 9015 twips wide, x = 1000 becomes 1500; the tree is 1500 wide, the
    ''' list starts at 1540 and is 9015 - (1500 + 150) = 7365 wide, give or take pixel rounding.
    ''' </summary>
    Public Sub SizeControls(ByRef x As Single)
        On Error Resume Next

        ' x is kept 1500 twips from either edge. frmMain_Resize keeps the form at least 3000 twips
        ' wide, so the range is never empty: at exactly 3000 both limits are 1500.
        If x < s_cstSplitLimit * 3 Then x = s_cstSplitLimit * 3
        If x > (VB6.PixelsToTwipsX(Me.Width) - (s_cstSplitLimit * 3)) Then x = VB6.PixelsToTwipsX(Me.Width) - (s_cstSplitLimit * 3)

        tvTreeView.Width = VB6.TwipsToPixelsX(x)
        imgSplitter.Left = VB6.TwipsToPixelsX(x)
        lvListView.Left = VB6.TwipsToPixelsX(x + 40)
        lvListView.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - (VB6.PixelsToTwipsX(tvTreeView.Width) + 150))

        ' y is the vertical space in twips that the height calculation takes off above the panes:
        ' 450 when the toolbar is shown, 30 when it is not. For example, a client area 5400 twips
        ' tall with the toolbar and a 300-twip status bar gives 5400 - (450 + 300) = 4650.
        Dim y As Object
        If tbToolBar.Visible Then
            tvTreeView.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(tbToolBar.Height) + 30)
            y = 450
        Else
            tvTreeView.Top = VB6.TwipsToPixelsY(30)
            y = 30
        End If
        ' List, splitter and tree share one top and one height, so the three panes line up.
        lvListView.Top = tvTreeView.Top
        If sbStatusBar.Visible Then
            tvTreeView.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - (y + VB6.PixelsToTwipsY(sbStatusBar.Height)))
        Else
            tvTreeView.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - y)
        End If
        lvListView.Height = tvTreeView.Height
        imgSplitter.Top = tvTreeView.Top
        imgSplitter.Height = tvTreeView.Height

    End Sub
    ''' <summary>
    ''' Builds the root overview: one 名前 column and three rows whose texts equal the child node
    ''' texts, which lvListView_DblClick compares to jump to a log. Toolbar button 2 and the refresh
    ''' menu are turned off, the record count is cleared, and mnuActionDisable turns off the row
    ''' commands. The root node's image is set to 2 here and back to 3 by SelectListItem.
    ''' </summary>
    Private Sub SelectListItemLog()
        tvTreeView.Nodes.Item(1).Image = 2
        tbToolBar.Buttons.Item(2).Enabled = False
        tbToolBar.Buttons.Item(2).Image = 4
        mnu操作最新の情報に更新.Enabled = False
        sbStatusBar.SimpleText = ""

        lvListView.ColumnHeaders.Clear()
        lvListView.ColumnHeaders.Add(, , "名前", 2000)
        lvListView.ListItems.Clear()

        ' n is untyped Object, so the Text and SmallIcon assignments are bound at run time, which
        ' Option Strict Off allows.
        Dim n
        n = lvListView.ListItems.Add
        n.Text = "未送信"
        n.SmallIcon = 1

        n = lvListView.ListItems.Add
        n.Text = "送信"
        n.SmallIcon = 1

        n = lvListView.ListItems.Add
        n.Text = "受信"
        n.SmallIcon = 1

        mnuActionDisable()
    End Sub

    ''' <summary>
    ''' Sets up a log view. It turns toolbar button 2 and the refresh menu back on, then recreates
    ''' the 34 columns in the order the fill routines write them: Text is 通信結果, SubItems(1) is 日付
    ''' and SubItems(33) is ジョブID. mnuActionView reads SubItems(7), ファイル名, and the Delete routines
    ''' read SubItems(33), so reordering the headers means changing those indexes too.
    ''' </summary>
    Private Sub SelectListItem(ByRef NodeItem As String)
        tvTreeView.Nodes.Item(1).Image = 3
        tbToolBar.Buttons.Item(2).Enabled = True
        tbToolBar.Buttons.Item(2).Image = 1
        mnu操作最新の情報に更新.Enabled = True
        lvListView.ColumnHeaders.Clear()

        lvListView.ColumnHeaders.Add(, , "通信結果", 64)
        lvListView.ColumnHeaders.Add(, , "日付", 80)
        lvListView.ColumnHeaders.Add(, , "時刻", 64)
        lvListView.ColumnHeaders.Add(, , "回線番号", 64)
        lvListView.ColumnHeaders.Add(, , "アカウント", 80)
        lvListView.ColumnHeaders.Add(, , "相手先", 128)
        lvListView.ColumnHeaders.Add(, , "FAX", 96)
        lvListView.ColumnHeaders.Add(, , "ファイル名", 128)
        lvListView.ColumnHeaders.Add(, , "ページ数", 64)
        lvListView.ColumnHeaders.Add(, , "通信速度", 104)
        lvListView.ColumnHeaders.Add(, , "通信時間", 64)
        lvListView.ColumnHeaders.Add(, , "画品質", 64)
        lvListView.ColumnHeaders.Add(, , "符号化", 48)
        lvListView.ColumnHeaders.Add(, , "用紙サイズ", 80)
        lvListView.ColumnHeaders.Add(, , "エラー訂正", 80)
        lvListView.ColumnHeaders.Add(, , "回線指定", 64)
        lvListView.ColumnHeaders.Add(, , "優先順位", 64)
        lvListView.ColumnHeaders.Add(, , "リトライ回数", 96)
        lvListView.ColumnHeaders.Add(, , "Ｆコード番号", 128)
        lvListView.ColumnHeaders.Add(, , "パスワード", 128)
        lvListView.ColumnHeaders.Add(, , "会社名", 128)
        lvListView.ColumnHeaders.Add(, , "所属名", 128)
        lvListView.ColumnHeaders.Add(, , "役職名", 128)
        lvListView.ColumnHeaders.Add(, , "氏名", 128)
        lvListView.ColumnHeaders.Add(, , "郵便番号", 64)
        lvListView.ColumnHeaders.Add(, , "住所1", 128)
        lvListView.ColumnHeaders.Add(, , "住所2", 128)
        lvListView.ColumnHeaders.Add(, , "電話番号", 96)
        lvListView.ColumnHeaders.Add(, , "FAX番号", 96)
        lvListView.ColumnHeaders.Add(, , "敬称", 48)
        lvListView.ColumnHeaders.Add(, , "ユーザ使用", 128)
        lvListView.ColumnHeaders.Add(, , "記録位置", 128)
        lvListView.ColumnHeaders.Add(, , "自局電話番号", 128)
        lvListView.ColumnHeaders.Add(, , "ジョブID", 144)

        ViewListView(NodeItem)

    End Sub

    ''' <summary>
    ''' Clears the rows, the count text and the row commands before dispatching by node text. Any
    ''' text other than the three log names leaves the list empty under whatever columns are already
    ''' set up.
    ''' </summary>
    Private Sub ViewListView(ByRef ViewItem As String)
        '未送信情報ファイルの内容をListViewに表示する
        mnuActionDisable()

        lvListView.ListItems.Clear()
        sbStatusBar.SimpleText = ""

        If ViewItem = "未送信" Then
            ViewListViewQue()
        ElseIf ViewItem = "送信" Then
            ViewListViewSend()
        ElseIf ViewItem = "受信" Then
            ViewListViewRecv()
        End If

    End Sub

    ''' <summary>
    ''' Adds one row per record, for indexes 0 to GetRecCount - 1; with no records the loop doesn't
    ''' run and the status bar shows "ログ件数: 0", since Str puts a space before a number that isn't
    ''' negative. Each field is read by number and written to its column only when GetRecItemString
    ''' returns 0, so a failed read leaves that cell blank on the new row.
    ''' </summary>
    Private Sub ViewListViewQue()
        sbStatusBar.SimpleText = "ログ件数:" + Str(SFCSLogQue1.GetRecCount())
        Dim iRes As Integer
        Dim i As Integer
        Dim rc As Object    ' GetRecComStatus が返す通信状態
        Const vs_DataMax = 1024 '文字データの設定値領域
        ' A buffer of 1025 Chr(0) characters, handed to every GetRecItemString call and reused for
        ' each field of each record.
        Dim vs_Data As String = New String(Chr(0), vs_DataMax + 1) '文字データの設定値領域
        Dim vs_string As String

        For i = 0 To SFCSLogQue1.GetRecCount() - 1
            With lvListView.ListItems.Add

                ' Field 14 fills the first column. rc is reset to 0 before GetRecComStatus, so
                ' when that call fails the second test applies unless the call stored 1. Status 1
                ' gives icon 4 and the field text; otherwise a text of exactly "0" gets icon 2 and
                ' any other text icon 3. For example, status 2 with text "12" gives icon 3 and 12.
                iRes = SFCSLogQue1.GetRecItemString(i, 14, vs_Data)
                If (iRes = 0) Then
                    rc = 0
                    iRes = SFCSLogQue1.GetRecComStatus(i, rc)
                    If (iRes = 0) Then
                        If (rc = 1) Then
                            .SmallIcon = 4
                            .Text = vs_Data
                        End If
                    End If
                    If (rc <> 1) Then
                        If (vs_Data = "0") Then
                            .SmallIcon = 2
                            .Text = "0"
                        Else
                            .SmallIcon = 3
                            .Text = vs_Data
                        End If
                    End If

                End If

                ' Fields are not read in column order: field 5 goes to 日付, 6 to 時刻, 15 to 回線番号, 16
                ' to アカウント, 0 to 相手先, 2 to FAX, 1 to ファイル名 and 13 to ページ数.
                iRes = SFCSLogQue1.GetRecItemString(i, 5, vs_Data)
                If (iRes = 0) Then
                    .SubItems(1) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 6, vs_Data)
                If (iRes = 0) Then
                    .SubItems(2) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 15, vs_Data)
                If (iRes = 0) Then
                    .SubItems(3) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 16, vs_Data)
                If (iRes = 0) Then
                    .SubItems(4) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 0, vs_Data)
                If (iRes = 0) Then
                    .SubItems(5) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 2, vs_Data)
                If (iRes = 0) Then
                    .SubItems(6) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 1, vs_Data)
                If (iRes = 0) Then
                    .SubItems(7) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 13, vs_Data)
                If (iRes = 0) Then
                    .SubItems(8) = vs_Data
                End If

                ' Each speed code maps to one label. Codes 7 and A are both 7200bps and differ
                ' only in the modulation shown (V.29 or V.17), as do 9 and B at 9600bps. A code
                ' not listed shows a blank cell, so "E" shows 14400bps but "D" shows nothing.
                iRes = SFCSLogQue1.GetRecItemString(i, 8, vs_Data)
                If (iRes = 0) Then
                    '通信速度
                    vs_string = vs_Data
                    If (vs_string = "2") Then
                        vs_Data = "2400bps"
                    ElseIf (vs_string = "4") Then
                        vs_Data = "4800bps"
                    ElseIf (vs_string = "7") Then
                        vs_Data = "7200bps(V.29)"
                    ElseIf (vs_string = "9") Then
                        vs_Data = "9600bps(V.29)"
                    ElseIf (vs_string = "A") Then
                        vs_Data = "7200bps(V.17)"
                    ElseIf (vs_string = "B") Then
                        vs_Data = "9600bps(V.17)"
                    ElseIf (vs_string = "C") Then
                        vs_Data = "12000bps"
                    ElseIf (vs_string = "E") Then
                        vs_Data = "14400bps"
                    ElseIf (vs_string = "G") Then
                        vs_Data = "16800bps"
                    ElseIf (vs_string = "H") Then
                        vs_Data = "19200bps"
                    ElseIf (vs_string = "I") Then
                        vs_Data = "21600bps"
                    ElseIf (vs_string = "J") Then
                        vs_Data = "24000bps"
                    ElseIf (vs_string = "K") Then
                        vs_Data = "26400bps"
                    ElseIf (vs_string = "L") Then
                        vs_Data = "28800bps"
                    ElseIf (vs_string = "M") Then
                        vs_Data = "31200bps"
                    ElseIf (vs_string = "N") Then
                        vs_Data = "33600bps"
                    Else
                        vs_Data = ""
                    End If

                    .SubItems(9) = vs_Data
                End If

                ' Field 7 goes to 通信時間 unchanged.
                iRes = SFCSLogQue1.GetRecItemString(i, 7, vs_Data)
                If (iRes = 0) Then
                    .SubItems(10) = vs_Data
                End If

                ' Quality codes N, F and S become ノーマル, ファイン and スーパーファイン; any other code gives a
                ' blank cell.
                iRes = SFCSLogQue1.GetRecItemString(i, 9, vs_Data)
                If (iRes = 0) Then
                    '画品質
                    vs_string = vs_Data
                    If (vs_string = "N") Then
                        vs_Data = "ノーマル"
                    ElseIf (vs_string = "F") Then
                        vs_Data = "ファイン"
                    ElseIf (vs_string = "S") Then
                        vs_Data = "スーパーファイン"
                    Else
                        vs_Data = ""
                    End If
                    .SubItems(11) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 10, vs_Data)
                If (iRes = 0) Then
                    '符号化
                    vs_string = vs_Data
                    If (vs_string = "M") Then
                        vs_Data = "MMR"
                    ElseIf (vs_string = "R") Then
                        vs_Data = "MR"
                    ElseIf (vs_string = "H") Then
                        vs_Data = "MH"
                    Else
                        vs_Data = ""
                    End If
                    .SubItems(12) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 11, vs_Data)
                If (iRes = 0) Then
                    '用紙サイズ
                    vs_string = vs_Data
                    If (vs_string = "A") Then
                        vs_Data = "A4"
                    ElseIf (vs_string = "B") Then
                        vs_Data = "B4"
                    ElseIf (vs_string = "3") Then
                        vs_Data = "A3"
                    Else
                        vs_Data = ""
                    End If
                    .SubItems(13) = vs_Data
                End If

                ' Both E and S show ECM and D shows なし, so the list can't tell E from S.
                iRes = SFCSLogQue1.GetRecItemString(i, 12, vs_Data)
                If (iRes = 0) Then
                    'エラー訂正
                    vs_string = vs_Data
                    If (vs_string = "D") Then
                        vs_Data = "なし"
                    ElseIf (vs_string = "E") Then
                        vs_Data = "ECM"
                    ElseIf (vs_string = "S") Then
                        vs_Data = "ECM"
                    Else
                        vs_Data = ""
                    End If
                    .SubItems(14) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 34, vs_Data)
                If (iRes = 0) Then
                    '回線指定
                    vs_string = vs_Data
                    If (vs_string = "N") Then
                        vs_Data = "なし"
                    ElseIf (vs_string = "0") Then
                        vs_Data = "回線１"
                    ElseIf (vs_string = "1") Then
                        vs_Data = "回線２"
                    ElseIf (vs_string = "2") Then
                        vs_Data = "回線３"
                    ElseIf (vs_string = "3") Then
                        vs_Data = "回線４"
                    Else
                        vs_Data = ""
                    End If
                    .SubItems(15) = vs_Data
                End If

                ' The priority passes through unchanged, except N, which shows blank.
                iRes = SFCSLogQue1.GetRecItemString(i, 35, vs_Data)
                If (iRes = 0) Then
                    '優先順位
                    vs_string = vs_Data
                    If (vs_string = "N") Then
                        vs_Data = ""
                    End If
                    .SubItems(16) = vs_Data
                End If


                ' The remaining fields also skip about: 4 goes to リトライ回数, 3 to Ｆコード番号, 29 to
                ' パスワード, 18 to 21 to 会社名 through 氏名, 22 to 28 to 郵便番号 through ユーザ使用, 30 to 記録位置,
                ' 31 to 自局電話番号 and 17 to ジョブID.
                iRes = SFCSLogQue1.GetRecItemString(i, 4, vs_Data)
                If (iRes = 0) Then
                    .SubItems(17) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 3, vs_Data)
                If (iRes = 0) Then
                    .SubItems(18) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 29, vs_Data)
                If (iRes = 0) Then
                    .SubItems(19) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 18, vs_Data)
                If (iRes = 0) Then
                    .SubItems(20) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 19, vs_Data)
                If (iRes = 0) Then
                    .SubItems(21) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 20, vs_Data)
                If (iRes = 0) Then
                    .SubItems(22) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 21, vs_Data)
                If (iRes = 0) Then
                    .SubItems(23) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 22, vs_Data)
                If (iRes = 0) Then
                    '郵便番号
                    .SubItems(24) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 23, vs_Data)
                If (iRes = 0) Then
                    '住所1
                    .SubItems(25) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 24, vs_Data)
                If (iRes = 0) Then
                    '住所2
                    .SubItems(26) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 25, vs_Data)
                If (iRes = 0) Then
                    '電話番号
                    .SubItems(27) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 26, vs_Data)
                If (iRes = 0) Then
                    'FAX番号
                    .SubItems(28) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 27, vs_Data)
                If (iRes = 0) Then
                    '敬称
                    .SubItems(29) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 28, vs_Data)
                If (iRes = 0) Then
                    'ユーザー使用
                    .SubItems(30) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 30, vs_Data)
                If (iRes = 0) Then
                    '記録位置
                    .SubItems(31) = vs_Data
                End If

                iRes = SFCSLogQue1.GetRecItemString(i, 31, vs_Data)
                If (iRes = 0) Then
                    '自局電話番号
                    .SubItems(32) = vs_Data
                End If

                ' DeleteQue passes the job ID in this last column to AddDelInfo, so it has to stay
                ' at SubItems(33).
                iRes = SFCSLogQue1.GetRecItemString(i, 17, vs_Data)
                If (iRes = 0) Then
                    'ジョブID
                    .SubItems(33) = vs_Data
                End If

            End With
        Next

    End Sub

    ''' <summary>
    ''' Same record walk and column mapping as ViewListViewQue, except for the first column: with no
    ''' GetRecComStatus call, a text of "0" gets icon 2 and any other text icon 3.
    ''' </summary>
    Private Sub ViewListViewSend()
        sbStatusBar.SimpleText = "ログ件数:" + Str(SFCSLogSend1.GetRecCount())
        Dim iRes As Integer
        Dim i As Integer

        Const vs_DataMax = 1024 '文字データの設定値領域
        Dim vs_Data As String = New String(Chr(0), vs_DataMax + 1) '文字データの設定値領域
        Dim vs_string As String

        For i = 0 To SFCSLogSend1.GetRecCount() - 1
            With lvListView.ListItems.Add

                iRes = SFCSLogSend1.GetRecItemString(i, 14, vs_Data)
                If (iRes = 0) Then
                    If vs_Data = "0" Then
                        .SmallIcon = 2
                        .Text = "0"
                    Else
                        .SmallIcon = 3
                        .Text = vs_Data

                    End If
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 5, vs_Data)
                If (iRes = 0) Then
                    .SubItems(1) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 6, vs_Data)
                If (iRes = 0) Then
                    .SubItems(2) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 15, vs_Data)
                If (iRes = 0) Then
                    .SubItems(3) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 16, vs_Data)
                If (iRes = 0) Then
                    .SubItems(4) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 0, vs_Data)
                If (iRes = 0) Then
                    .SubItems(5) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 2, vs_Data)
                If (iRes = 0) Then
                    .SubItems(6) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 1, vs_Data)
                If (iRes = 0) Then
                    .SubItems(7) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 13, vs_Data)
                If (iRes = 0) Then
                    .SubItems(8) = vs_Data
                End If

                ' Same code tables as in ViewListViewQue. A change to any table has to be made in
                ' all three fill routines, or the views will disagree.
                iRes = SFCSLogSend1.GetRecItemString(i, 8, vs_Data)
                If (iRes = 0) Then
                    '通信速度
                    vs_string = vs_Data
                    If (vs_string = "2") Then
                        vs_Data = "2400bps"
                    ElseIf (vs_string = "4") Then
                        vs_Data = "4800bps"
                    ElseIf (vs_string = "7") Then
                        vs_Data = "7200bps(V.29)"
                    ElseIf (vs_string = "9") Then
                        vs_Data = "9600bps(V.29)"
                    ElseIf (vs_string = "A") Then
                        vs_Data = "7200bps(V.17)"
                    ElseIf (vs_string = "B") Then
                        vs_Data = "9600bps(V.17)"
                    ElseIf (vs_string = "C") Then
                        vs_Data = "12000bps"
                    ElseIf (vs_string = "E") Then
                        vs_Data = "14400bps"
                    ElseIf (vs_string = "G") Then
                        vs_Data = "16800bps"
                    ElseIf (vs_string = "H") Then
                        vs_Data = "19200bps"
                    ElseIf (vs_string = "I") Then
                        vs_Data = "21600bps"
                    ElseIf (vs_string = "J") Then
                        vs_Data = "24000bps"
                    ElseIf (vs_string = "K") Then
                        vs_Data = "26400bps"
                    ElseIf (vs_string = "L") Then
                        vs_Data = "28800bps"
                    ElseIf (vs_string = "M") Then
                        vs_Data = "31200bps"
                    ElseIf (vs_string = "N") Then
                        vs_Data = "33600bps"
                    Else
                        vs_Data = ""
                    End If

                    .SubItems(9) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 7, vs_Data)
                If (iRes = 0) Then
                    .SubItems(10) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 9, vs_Data)
                If (iRes = 0) Then
                    '画品質
                    vs_string = vs_Data
                    If (vs_string = "N") Then
                        vs_Data = "ノーマル"
                    ElseIf (vs_string = "F") Then
                        vs_Data = "ファイン"
                    ElseIf (vs_string = "S") Then
                        vs_Data = "スーパーファイン"
                    Else
                        vs_Data = ""
                    End If
                    .SubItems(11) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 10, vs_Data)
                If (iRes = 0) Then
                    '符号化
                    vs_string = vs_Data
                    If (vs_string = "M") Then
                        vs_Data = "MMR"
                    ElseIf (vs_string = "R") Then
                        vs_Data = "MR"
                    ElseIf (vs_string = "H") Then
                        vs_Data = "MH"
                    Else
                        vs_Data = ""
                    End If
                    .SubItems(12) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 11, vs_Data)
                If (iRes = 0) Then
                    '用紙サイズ
                    vs_string = vs_Data
                    If (vs_string = "A") Then
                        vs_Data = "A4"
                    ElseIf (vs_string = "B") Then
                        vs_Data = "B4"
                    ElseIf (vs_string = "3") Then
                        vs_Data = "A3"
                    Else
                        vs_Data = ""
                    End If
                    .SubItems(13) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 12, vs_Data)
                If (iRes = 0) Then
                    'エラー訂正
                    vs_string = vs_Data
                    If (vs_string = "D") Then
                        vs_Data = "なし"
                    ElseIf (vs_string = "E") Then
                        vs_Data = "ECM"
                    ElseIf (vs_string = "S") Then
                        vs_Data = "ECM"
                    Else
                        vs_Data = ""
                    End If
                    .SubItems(14) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 34, vs_Data)
                If (iRes = 0) Then
                    '回線指定
                    vs_string = vs_Data
                    If (vs_string = "N") Then
                        vs_Data = "なし"
                    ElseIf (vs_string = "0") Then
                        vs_Data = "回線１"
                    ElseIf (vs_string = "1") Then
                        vs_Data = "回線２"
                    ElseIf (vs_string = "2") Then
                        vs_Data = "回線３"
                    ElseIf (vs_string = "3") Then
                        vs_Data = "回線４"
                    Else
                        vs_Data = ""
                    End If
                    .SubItems(15) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 35, vs_Data)
                If (iRes = 0) Then
                    '優先順位
                    vs_string = vs_Data
                    If (vs_string = "N") Then
                        vs_Data = ""
                    End If
                    .SubItems(16) = vs_Data
                End If


                iRes = SFCSLogSend1.GetRecItemString(i, 4, vs_Data)
                If (iRes = 0) Then
                    .SubItems(17) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 3, vs_Data)
                If (iRes = 0) Then
                    .SubItems(18) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 29, vs_Data)
                If (iRes = 0) Then
                    .SubItems(19) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 18, vs_Data)
                If (iRes = 0) Then
                    .SubItems(20) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 19, vs_Data)
                If (iRes = 0) Then
                    .SubItems(21) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 20, vs_Data)
                If (iRes = 0) Then
                    .SubItems(22) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 21, vs_Data)
                If (iRes = 0) Then
                    .SubItems(23) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 22, vs_Data)
                If (iRes = 0) Then
                    '郵便番号
                    .SubItems(24) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 23, vs_Data)
                If (iRes = 0) Then
                    '住所1
                    .SubItems(25) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 24, vs_Data)
                If (iRes = 0) Then
                    '住所2
                    .SubItems(26) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 25, vs_Data)
                If (iRes = 0) Then
                    '電話番号
                    .SubItems(27) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 26, vs_Data)
                If (iRes = 0) Then
                    'FAX番号
                    .SubItems(28) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 27, vs_Data)
                If (iRes = 0) Then
                    '敬称
                    .SubItems(29) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 28, vs_Data)
                If (iRes = 0) Then
                    'ユーザー使用
                    .SubItems(30) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 30, vs_Data)
                If (iRes = 0) Then
                    '記録位置
                    .SubItems(31) = vs_Data
                End If

                iRes = SFCSLogSend1.GetRecItemString(i, 31, vs_Data)
                If (iRes = 0) Then
                    '自局電話番号
                    .SubItems(32) = vs_Data
                End If

                ' DeleteSend reads this job ID back from SubItems(33).
                iRes = SFCSLogSend1.GetRecItemString(i, 17, vs_Data)
                If (iRes = 0) Then
                    'ジョブID
                    .SubItems(33) = vs_Data
                End If

            End With
        Next


    End Sub

    ''' <summary>
    ''' Same as ViewListViewSend, but reading SFCSLogRecv1.
    ''' </summary>
    Private Sub ViewListViewRecv()
        sbStatusBar.SimpleText = "ログ件数:" + Str(SFCSLogRecv1.GetRecCount())
        Dim iRes As Integer
        Dim i As Integer

        Const vs_DataMax = 1024 '文字データの設定値領域
        Dim vs_Data As String = New String(Chr(0), vs_DataMax + 1) '文字データの設定値領域
        Dim vs_string As String

        For i = 0 To SFCSLogRecv1.GetRecCount() - 1
            With lvListView.ListItems.Add

                iRes = SFCSLogRecv1.GetRecItemString(i, 14, vs_Data)
                If (iRes = 0) Then
                    If vs_Data = "0" Then
                        .SmallIcon = 2
                        .Text = "0"
                    Else
                        .SmallIcon = 3
                        .Text = vs_Data

                    End If
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 5, vs_Data)
                If (iRes = 0) Then
                    .SubItems(1) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 6, vs_Data)
                If (iRes = 0) Then
                    .SubItems(2) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 15, vs_Data)
                If (iRes = 0) Then
                    .SubItems(3) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 16, vs_Data)
                If (iRes = 0) Then
                    .SubItems(4) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 0, vs_Data)
                If (iRes = 0) Then
                    .SubItems(5) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 2, vs_Data)
                If (iRes = 0) Then
                    .SubItems(6) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 1, vs_Data)
                If (iRes = 0) Then
                    .SubItems(7) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 13, vs_Data)
                If (iRes = 0) Then
                    .SubItems(8) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 8, vs_Data)
                If (iRes = 0) Then
                    '通信速度
                    vs_string = vs_Data
                    If (vs_string = "2") Then
                        vs_Data = "2400bps"
                    ElseIf (vs_string = "4") Then
                        vs_Data = "4800bps"
                    ElseIf (vs_string = "7") Then
                        vs_Data = "7200bps(V.29)"
                    ElseIf (vs_string = "9") Then
                        vs_Data = "9600bps(V.29)"
                    ElseIf (vs_string = "A") Then
                        vs_Data = "7200bps(V.17)"
                    ElseIf (vs_string = "B") Then
                        vs_Data = "9600bps(V.17)"
                    ElseIf (vs_string = "C") Then
                        vs_Data = "12000bps"
                    ElseIf (vs_string = "E") Then
                        vs_Data = "14400bps"
                    ElseIf (vs_string = "G") Then
                        vs_Data = "16800bps"
                    ElseIf (vs_string = "H") Then
                        vs_Data = "19200bps"
                    ElseIf (vs_string = "I") Then
                        vs_Data = "21600bps"
                    ElseIf (vs_string = "J") Then
                        vs_Data = "24000bps"
                    ElseIf (vs_string = "K") Then
                        vs_Data = "26400bps"
                    ElseIf (vs_string = "L") Then
                        vs_Data = "28800bps"
                    ElseIf (vs_string = "M") Then
                        vs_Data = "31200bps"
                    ElseIf (vs_string = "N") Then
                        vs_Data = "33600bps"
                    Else
                        vs_Data = ""
                    End If

                    .SubItems(9) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 7, vs_Data)
                If (iRes = 0) Then
                    .SubItems(10) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 9, vs_Data)
                If (iRes = 0) Then
                    '画品質
                    vs_string = vs_Data
                    If (vs_string = "N") Then
                        vs_Data = "ノーマル"
                    ElseIf (vs_string = "F") Then
                        vs_Data = "ファイン"
                    ElseIf (vs_string = "S") Then
                        vs_Data = "スーパーファイン"
                    Else
                        vs_Data = ""
                    End If
                    .SubItems(11) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 10, vs_Data)
                If (iRes = 0) Then
                    '符号化
                    vs_string = vs_Data
                    If (vs_string = "M") Then
                        vs_Data = "MMR"
                    ElseIf (vs_string = "R") Then
                        vs_Data = "MR"
                    ElseIf (vs_string = "H") Then
                        vs_Data = "MH"
                    Else
                        vs_Data = ""
                    End If
                    .SubItems(12) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 11, vs_Data)
                If (iRes = 0) Then
                    '用紙サイズ
                    vs_string = vs_Data
                    If (vs_string = "A") Then
                        vs_Data = "A4"
                    ElseIf (vs_string = "B") Then
                        vs_Data = "B4"
                    ElseIf (vs_string = "3") Then
                        vs_Data = "A3"
                    Else
                        vs_Data = ""
                    End If
                    .SubItems(13) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 12, vs_Data)
                If (iRes = 0) Then
                    'エラー訂正
                    vs_string = vs_Data
                    If (vs_string = "D") Then
                        vs_Data = "なし"
                    ElseIf (vs_string = "E") Then
                        vs_Data = "ECM"
                    ElseIf (vs_string = "S") Then
                        vs_Data = "ECM"
                    Else
                        vs_Data = ""
                    End If
                    .SubItems(14) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 34, vs_Data)
                If (iRes = 0) Then
                    '回線指定
                    vs_string = vs_Data
                    If (vs_string = "N") Then
                        vs_Data = "なし"
                    ElseIf (vs_string = "0") Then
                        vs_Data = "回線１"
                    ElseIf (vs_string = "1") Then
                        vs_Data = "回線２"
                    ElseIf (vs_string = "2") Then
                        vs_Data = "回線３"
                    ElseIf (vs_string = "3") Then
                        vs_Data = "回線４"
                    Else
                        vs_Data = ""
                    End If
                    .SubItems(15) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 35, vs_Data)
                If (iRes = 0) Then
                    '優先順位
                    vs_string = vs_Data
                    If (vs_string = "N") Then
                        vs_Data = ""
                    End If
                    .SubItems(16) = vs_Data
                End If


                iRes = SFCSLogRecv1.GetRecItemString(i, 4, vs_Data)
                If (iRes = 0) Then
                    .SubItems(17) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 3, vs_Data)
                If (iRes = 0) Then
                    .SubItems(18) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 29, vs_Data)
                If (iRes = 0) Then
                    .SubItems(19) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 18, vs_Data)
                If (iRes = 0) Then
                    .SubItems(20) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 19, vs_Data)
                If (iRes = 0) Then
                    .SubItems(21) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 20, vs_Data)
                If (iRes = 0) Then
                    .SubItems(22) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 21, vs_Data)
                If (iRes = 0) Then
                    .SubItems(23) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 22, vs_Data)
                If (iRes = 0) Then
                    '郵便番号
                    .SubItems(24) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 23, vs_Data)
                If (iRes = 0) Then
                    '住所1
                    .SubItems(25) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 24, vs_Data)
                If (iRes = 0) Then
                    '住所2
                    .SubItems(26) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 25, vs_Data)
                If (iRes = 0) Then
                    '電話番号
                    .SubItems(27) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 26, vs_Data)
                If (iRes = 0) Then
                    'FAX番号
                    .SubItems(28) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 27, vs_Data)
                If (iRes = 0) Then
                    '敬称
                    .SubItems(29) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 28, vs_Data)
                If (iRes = 0) Then
                    'ユーザー使用
                    .SubItems(30) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 30, vs_Data)
                If (iRes = 0) Then
                    '記録位置
                    .SubItems(31) = vs_Data
                End If

                iRes = SFCSLogRecv1.GetRecItemString(i, 31, vs_Data)
                If (iRes = 0) Then
                    '自局電話番号
                    .SubItems(32) = vs_Data
                End If

                ' DeleteRecv reads this job ID back from SubItems(33).
                iRes = SFCSLogRecv1.GetRecItemString(i, 17, vs_Data)
                If (iRes = 0) Then
                    'ジョブID
                    .SubItems(33) = vs_Data
                End If

            End With
        Next ' i

    End Sub

    ''' <summary>
    ''' Launches the viewer for the selected row only when GetSfcsFolder returns 0 after filling the
    ''' 161-character buffer. The file is the row's ファイル名 column (SubItems(7)), and both paths are
    ''' quoted: folder C:\Fax and file a.tif give "C:\Fax\SfCsVw.exe" /Tビューア "a.tif". Shell starts
    ''' the program and returns without waiting for it to finish.
    ''' </summary>
    Private Sub mnuActionView()

        Dim view_path As String
        Dim command_para As String
        Const s_cstPathLength = 160 'パスの長さ
        Dim s_szPath As String = New String(Chr(0), s_cstPathLength + 1) '文字データの設定値領域

        If (SFCSEnv1.GetSfcsFolder(s_szPath) = 0) Then

            view_path = lvListView.ListItems().Item(lvListView.SelectedItem.Index).SubItems(7)
            command_para = Chr(34) & s_szPath & "\SfCsVw.exe" & Chr(34) & " /Tビューア " & Chr(34) & view_path & Chr(34)
            Shell(command_para, AppWinStyle.NormalFocus)

        End If
    End Sub

    ''' <summary>
    ''' Counterpart of the enabling in lvListView_ItemClick. Image 5 is the disabled look for
    ''' toolbar button 3. The toolbar's right-click menu goes too, until a log row is clicked again.
    ''' </summary>
    Private Sub mnuActionDisable()
        If Not tbToolBar.ContextMenu Is Nothing Then tbToolBar.ContextMenu.Dispose()
        ' Set to Nothing after Dispose, so the next check, here or in lvListView_ItemClick,
        ' doesn't dispose the same menu twice.
        tbToolBar.ContextMenu = Nothing
        tbToolBar.Buttons.Item(3).Enabled = False
        tbToolBar.Buttons.Item(3).Image = 5
        mnuToolsビューア.Enabled = False
        mnuEdit削除.Enabled = False
    End Sub

    ''' <summary>
    ''' Asks, in MainFrame's words, whether to delete the selected rows of the log that the
    ''' selected tree node shows, and on OK asks the fax service to delete them. Cancel, the default
    ''' button, does nothing; so does the overview.
    ''' </summary>
    Private Sub mnuActionDelete()
        Dim Sts As MsgBoxResult

        '未送信情報ファイル
        If (tvTreeView.SelectedItem.Text = "未送信") Then
            Sts = MsgBox("選択された 未送信情報 を削除してよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.OKCancel + MsgBoxStyle.DefaultButton2, "FAX情報表示")
            If (Sts = MsgBoxResult.Ok) Then
                DeleteQue()
            End If
            '送信情報ファイル
        ElseIf (tvTreeView.SelectedItem.Text = "送信") Then
            Sts = MsgBox("選択された 送信情報 を削除してよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.OKCancel + MsgBoxStyle.DefaultButton2, "FAX情報表示")
            If (Sts = MsgBoxResult.Ok) Then
                DeleteSend()
            End If
            '受信情報ファイル
        ElseIf (tvTreeView.SelectedItem.Text = "受信") Then
            Sts = MsgBox("選択された 受信情報 を削除してよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.OKCancel + MsgBoxStyle.DefaultButton2, "FAX情報表示")
            If (Sts = MsgBoxResult.Ok) Then
                DeleteRecv()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds one delete request: ResetDelInfo empties the pending list, AddDelInfo adds the job ID
    ''' (SubItems(33)) of each selected row, visited by 1-based index, and MakeDelMission issues the
    ''' request. A row count of zero counts as False, so an empty list sends nothing, while rows
    ''' with none selected still reach MakeDelMission with an empty list. The rows stay on screen
    ''' until the next refresh.
    ''' </summary>
    Private Sub DeleteQue()
        '未送信ログの通信キャンセル
        Dim ti As Object
        Dim del_file As String

        If lvListView.ListItems.Count Then
            SFCSLogQue1.ResetDelInfo()
            For ti = 1 To lvListView.ListItems.Count
                If lvListView.ListItems.Item(ti).Selected = True Then
                    del_file = lvListView.ListItems.Item(ti).SubItems(33)
                    SFCSLogQue1.AddDelInfo(del_file)
                End If
            Next ' ti
            SFCSLogQue1.MakeDelMission()
        End If
    End Sub
    ''' <summary>
    ''' Same as DeleteQue, but for SFCSLogSend1.
    ''' </summary>
    Private Sub DeleteSend()
        Dim ti As Object
        Dim del_file As String

        If lvListView.ListItems.Count Then
            SFCSLogSend1.ResetDelInfo()
            For ti = 1 To lvListView.ListItems.Count
                If lvListView.ListItems.Item(ti).Selected = True Then
                    del_file = lvListView.ListItems.Item(ti).SubItems(33)
                    SFCSLogSend1.AddDelInfo(del_file)
                End If
            Next ' ti
            SFCSLogSend1.MakeDelMission()
        End If
    End Sub

    ''' <summary>
    ''' Same as DeleteQue, but for SFCSLogRecv1; as the startup warning says, nothing is actually
    ''' deleted unless the fax service is running.
    ''' </summary>
    Private Sub DeleteRecv()
        Dim ti As Object
        Dim del_file As String

        If lvListView.ListItems.Count Then
            SFCSLogRecv1.ResetDelInfo()
            For ti = 1 To lvListView.ListItems.Count
                If lvListView.ListItems.Item(ti).Selected = True Then
                    del_file = lvListView.ListItems.Item(ti).SubItems(33)
                    SFCSLogRecv1.AddDelInfo(del_file)
                End If
            Next ' ti
            SFCSLogRecv1.MakeDelMission()
        End If

    End Sub


End Class
