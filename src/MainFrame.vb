' Shows the queued, sent and received fax logs held by three ActiveX log controls in a
' tree-and-list window, and lets the user open a record's file in an external viewer or queue the
' deletion of chosen records. MainFrame_Load checks the environment and loads the three logs.
' Selecting a tree node raises TreeView_AfterSelect, which goes through SetListView to one of
' three fill routines, or to a list of the node's children. The fill routines translate coded
' fields into a fixed 34-column layout that the viewer and delete routines read back by column
' index. Menu, toolbar, popup and double-click handlers all funnel into mnuActionView,
' mnuActionUpdate and mnuActionDelete, which branch on the selected node's Tag.
Imports System.Runtime.InteropServices


''' <summary>
''' The form keeps three pieces of state between events: whether loading finished, whether a right
''' button is down over the list, and which direction the next column sort takes. Every action reads
''' TreeView.SelectedNode, so a node must be selected before any handler that uses it runs.
''' </summary>
Public Class MainFrame

#Region " 定数定義 "
    ''' <summary>
    ''' Used as the caption of every message box the form shows, both the start-up errors and the
    ''' delete confirmations.
    ''' </summary>
    Public Const g_cstTITLE As String = "FAX情報表示"
    ' ノードタイプ
    ' These four constants must equal the Tag strings "0" to "3" on the designer's tree nodes.
    ' Tag is compared against them after implicit conversion, and CShort(Tag) is used to pick the
    ' log.
    Public Const TREE_SELECT_TYPE_LOG As Short = 0
    Public Const TREE_SELECT_TYPE_SEND_BEFORE As Short = 1
    Public Const TREE_SELECT_TYPE_SEND_AFTER As Short = 2
    Public Const TREE_SELECT_TYPE_RECEIVE As Short = 3

    ' マウスクリック状態 Low
    Private Const s_cstMouseClickMode_Non As Short = 100
    ''' <summary>
    ''' Only equality with this value is tested, in ListView_Click. The numbers themselves are not
    ''' used in any other way, and the field starts at 0, which matches neither constant.
    ''' </summary>
    Private Const s_cstMouseClickMode_RightClick As Short = 300
#End Region

#Region " Win32 API宣言 "
    ' ==================================================================================
    '   Win32 API 宣言
    ' ==================================================================================
    ''' <summary>
    ''' Sequential layout with two Integer fields matches the Win32 POINT that GetCursorPos and
    ''' ScreenToClient fill in.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Private Structure POINTAPI
        Dim x As Integer
        Dim y As Integer
    End Structure

    ''' <summary>
    ''' Fills the structure with the cursor position in screen coordinates. ListView_Click converts
    ''' it to client coordinates before placing the popup menu.
    ''' </summary>
    Private Declare Function GetCursorPos Lib "user32" (ByRef lpPoint As POINTAPI) As Integer
    ''' <summary>
    ''' The window handle is passed as a 32-bit Integer, taken from Handle.ToInt32. The point is
    ''' converted in place through ByRef.
    ''' </summary>
    Private Declare Function ScreenToClient Lib "user32" (ByVal hwnd As Integer, ByRef lpPoint As POINTAPI) As Integer
#End Region

#Region " Private 変数 "
    ' ==================================================================================
    '   Private 変数
    ' ==================================================================================
    Private s_bPgmRun As Boolean
    ''' <summary>
    ''' Set to the right-click value on a right button press over the list and reset by
    ''' ListView_MouseUp. ListView_Click reads it to decide whether to build the popup menu.
    ''' </summary>
    Private s_iMouseClickMode As Short              ' 各種ボタンダウン状態
    ''' <summary>
    ''' One flag shared by all columns, so the direction alternates on every header click, whichever
    ''' column is clicked. It starts False, so the first click sorts descending.
    ''' </summary>
    Private s_bListViewSort As Boolean              ' ソートフラグ
#End Region

#Region " 外部変数 "
    ''' <summary>
    ''' Orders list rows by the text of one subitem column. ListView_ColumnClick creates a new
    ''' instance on each header click and assigns it as the list's sorter.
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer
        ''' <summary>
        ''' Index into SubItems. It must be lower than the number of subitems in every row, or
        ''' SubItems(col) throws when Compare runs.
        ''' </summary>
        Private col As Integer
        ''' <summary>
        ''' Left at its default of SortOrder.None unless the three-argument constructor sets it.
        ''' </summary>
        Private so As SortOrder
        ''' <summary>
        ''' With this constructor or the next one, so stays None, so Compare takes its descending
        ''' branch.
        ''' </summary>
        Public Sub New()
            col = 0
        End Sub

        Public Sub New(ByVal column As Integer)
            col = column
        End Sub

        ''' <summary>
        ''' The Integer argument is converted implicitly to SortOrder. ListView_ColumnClick passes a
        ''' SortOrder value, which widens to Integer on the way in.
        ''' </summary>
        Public Sub New(ByVal column As Integer, ByVal sortorder As Integer)
            col = column
            so = sortorder
        End Sub

        ''' <summary>
        ''' Compares the chosen column as plain strings with String.Compare. For example, ページ数 texts
        ''' "10" and "9" put "10" first in ascending order, because '1' precedes '9'.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            If so = Windows.Forms.SortOrder.Ascending Then
                Return [String].Compare( _
                DirectCast(x, ListViewItem).SubItems(col).Text, _
                DirectCast(y, ListViewItem).SubItems(col).Text)
            Else
                ' Descending order is produced by swapping x and y rather than negating the
                ' result, so equal texts still compare as 0.
                Return [String].Compare( _
                DirectCast(y, ListViewItem).SubItems(col).Text, _
                DirectCast(x, ListViewItem).SubItems(col).Text)
            End If
        End Function
    End Class
#End Region

    ' ==================================================================================
    '   Name    :   MainFrame_Load
    '   Detail  :   MainFrame ロード時処理
    ' ==================================================================================
    Private Sub MainFrame_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Rtn As Integer
        Dim Index As Integer

        ' Stays False on every early exit below, so MainFrame_FormClosed does not call Release on
        ' log controls that were never loaded.
        s_bPgmRun = False

        ' アプリケーションの２重起動チェック
        If UBound(Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)) > 0 Then
            ' GetProcessesByName includes the current process, so an upper bound above 0 means at
            ' least two processes share this name. For example, a second copy sees two entries,
            ' UBound 1, and quits.
            MsgBox("すでに「FAX情報表示」は起動されています。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, g_cstTITLE)
            ' End follows Close and stops the process at once, so none of the remaining load code
            ' runs. Each abort below uses the same pair.
            Me.Close()
            End
        End If

        ' STARFAX がインストールされているか
        If (AxSFCSEnv1.CheckInstall() <> 0) Then
            ' A nonzero return from CheckInstall aborts start-up. The message covers both a
            ' missing installation and folder settings that were never made.
            MsgBox("STARFAX がインストールされていない、" & ControlChars.CrLf & _
                    "もしくは STARFAX 環境設定プログラム でフォルダ環境が設定されていません。", _
                    MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, g_cstTITLE)
            Me.Close()
            End
        End If

        ' 各フォルダが存在しているか
        Index = 1
        ' Indexes 1 to 6 are checked in turn, and the first nonzero return ends the program. Each
        ' message names the folder its index is checked for and says that running the fax software
        ' once creates it.
        Rtn = AxSFCSEnv1.CheckSubFolder(Index)
        If Rtn <> 0 Then
            MsgBox("受信情報フォルダが存在しません。" & ControlChars.CrLf & _
                   "STARFAX を１度起動することにより、" & ControlChars.CrLf & _
                   "受信情報フォルダが作成されます。", _
                    MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, g_cstTITLE)
            Me.Close()
            End
        End If

        ' Index is reused for each check. Only its value at the moment of the call matters.
        Index = 2
        Rtn = AxSFCSEnv1.CheckSubFolder(Index)
        If Rtn <> 0 Then
            MsgBox("送信情報フォルダが存在しません。" & ControlChars.CrLf & _
                   "STARFAX を１度起動することにより、" & ControlChars.CrLf & _
                   "送信情報フォルダが作成されます。", _
                    MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, g_cstTITLE)
            Me.Close()
            End
        End If

        Index = 3
        Rtn = AxSFCSEnv1.CheckSubFolder(Index)
        If Rtn <> 0 Then
            MsgBox("未送信情報フォルダが存在しません。" & ControlChars.CrLf & _
                   "STARFAX を１度起動することにより、" & ControlChars.CrLf & _
                   "未送信情報フォルダが作成されます。", _
                    MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, g_cstTITLE)
            Me.Close()
            End
        End If

        Index = 4
        Rtn = AxSFCSEnv1.CheckSubFolder(Index)
        If Rtn <> 0 Then
            MsgBox("受信情報削除命令フォルダが存在しません。" & ControlChars.CrLf & _
                   "STARFAX を１度起動することにより、" & ControlChars.CrLf & _
                   "受信情報削除命令フォルダが作成されます。", _
                    MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, g_cstTITLE)
            Me.Close()
            End
        End If

        Index = 5
        Rtn = AxSFCSEnv1.CheckSubFolder(Index)
        If Rtn <> 0 Then
            MsgBox("送信情報削除命令フォルダが存在しません。" & ControlChars.CrLf & _
                   "STARFAX を１度起動することにより、" & ControlChars.CrLf & _
                   "送信情報削除命令フォルダが作成されます。", _
                    MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, g_cstTITLE)
            Me.Close()
            End
        End If

        ' Last folder check. Reaching CheckServiceStatus means all six CheckSubFolder calls
        ' returned 0.
        Index = 6
        Rtn = AxSFCSEnv1.CheckSubFolder(Index)
        If Rtn <> 0 Then
            MsgBox("未送信情報削除命令フォルダが存在しません。" & ControlChars.CrLf & _
                   "STARFAX を１度起動することにより、" & ControlChars.CrLf & _
                   "未送信情報削除命令フォルダが作成されます。", _
                    MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, g_cstTITLE)
            Me.Close()
            End
        End If

        ' Unlike the checks above, a 0 here only warns with an exclamation box and start-up
        ' continues. Delete commands can still be written, but the message says they will not take
        ' effect.
        Rtn = AxSFCSEnv1.CheckServiceStatus()
        If Rtn = 0 Then
            MsgBox("STARFAX が動作していないので、" & ControlChars.CrLf & _
                   "各種削除命令ファイルを作成しても、実際に削除動作は行われません。", _
                   MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, g_cstTITLE)
        End If

        ' The three logs must be loaded before any fill routine calls GetRecCount or
        ' GetRecItemString on them. Each is paired with a Release in MainFrame_FormClosed.
        AxSFCSLogQue1.Load(1)
        AxSFCSLogSned1.Load(1)
        AxSFCSLogRecv1.Load(1)

        ' Set only after all three Load calls, so FormClosed releases exactly what was loaded.
        s_bPgmRun = True

        ' Expands every branch so the log-type child nodes are visible. FocusNodePosition can then
        ' select them without the user opening the tree.
        TreeView.ExpandAll()
        ' The root is selected from the start, so the actions that read the selected node find it.
        TreeView.SelectedNode = TreeView.Nodes(0)
    End Sub

    Private Sub MainFrame_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Also reached through ExitToolStripMenuItem_Click, because Me.Close raises FormClosed.
        If s_bPgmRun = True Then
            AxSFCSLogQue1.Release()
            AxSFCSLogSned1.Release()
            AxSFCSLogRecv1.Release()
        End If
    End Sub


    'ログの種類一覧を表示する
    Public Sub SetLogTypeLit()
        ' Clears the record count that a previous log view left in the status bar.
        ToolStripStatusLabel.Text = ""
        'カラムヘッダを設定する
        ListView.Columns.Clear()
        ' After this the list has one column, so the next InitLogColHeader call sees a count of 1
        ' and rebuilds the full log header.
        ListView.Columns.Add("名前", 200)
        ' A log list's column sorter would compare columns that these rows lack.
        ListView.ListViewItemSorter = Nothing

        ' Adds one row per child of the selected node, in tree order; a node with no children
        ' leaves the list empty. Double-clicking a row whose text is 未送信, 送信 or 受信 jumps to that
        ' node through FocusNodePosition.
        For i As Integer = 1 To TreeView.SelectedNode.Nodes.Count
            ' Image index 2 is used for every row in this view, whatever the child node is.
            ListView.Items.Add(TreeView.SelectedNode.Nodes.Item(i - 1).Text, 2)
        Next
    End Sub

    'ログ表のカラムヘッダを設定する
    Public Sub InitLogColHeader()
        ' Skips rebuilding when the log header is already present. For example, moving from 送信 to
        ' 受信 finds 34 columns and keeps them, while coming from the log-type list finds 1 and
        ' rebuilds.
        If (ListView.Columns.Count > 1) Then : Exit Sub : End If

        ListView.Columns.Clear()
        ' Column positions 0 to 33 are fixed by this order. The fill routines write axItemStr by
        ' these indexes, mnuActionView reads column 7 and the delete routines read column 33.
        ListView.Columns.Add("通信結果", 64)
        ListView.Columns.Add("日付", 80)
        ListView.Columns.Add("時刻", 64)
        ListView.Columns.Add("回線番号", 64)
        ListView.Columns.Add("アカウント", 80)
        ListView.Columns.Add("相手先", 128)
        ListView.Columns.Add("FAX", 96)
        ' Column 7. mnuActionView takes the file to open from this column of the first selected
        ' row.
        ListView.Columns.Add("ファイル名", 128)
        ListView.Columns.Add("ページ数", 64)
        ListView.Columns.Add("通信速度", 104)
        ListView.Columns.Add("通信時間", 64)
        ListView.Columns.Add("画品質", 64)
        ListView.Columns.Add("符号化", 48)
        ListView.Columns.Add("用紙サイズ", 80)
        ListView.Columns.Add("エラー訂正", 80)
        ListView.Columns.Add("回線指定", 64)
        ListView.Columns.Add("優先順位", 64)
        ListView.Columns.Add("リトライ回数", 96)
        ListView.Columns.Add("Ｆコード番号", 128)
        ListView.Columns.Add("パスワード", 128)
        ListView.Columns.Add("会社名", 128)
        ListView.Columns.Add("所属名", 128)
        ListView.Columns.Add("役職名", 128)
        ListView.Columns.Add("氏名", 128)
        ListView.Columns.Add("郵便番号", 64)
        ListView.Columns.Add("住所1", 128)
        ListView.Columns.Add("住所2", 128)
        ListView.Columns.Add("電話番号", 96)
        ListView.Columns.Add("FAX番号", 96)
        ListView.Columns.Add("敬称", 48)
        ListView.Columns.Add("ユーザ使用", 128)
        ListView.Columns.Add("記録位置", 128)
        ListView.Columns.Add("自局電話番号", 128)
        ' Column 33, the last index. DeleteQue, DeleteSend and DeleteRecv pass its text as the
        ' identifier of each record to delete.
        ListView.Columns.Add("ジョブID", 144)
    End Sub

    'リストビューの表示静的ログに表示
    Public Sub SetListView(ByVal LogType As Short)
        ' Enables or disables the commands for the node before the list is rebuilt. This runs even
        ' when the same node is refreshed through mnuActionUpdate.
        mnuActionDisable()
        ' Removes the rows but not the columns. Each branch below decides whether the header is
        ' rebuilt.
        ListView.Items.Clear()
        'カタログ種類を設定する
        If LogType = TREE_SELECT_TYPE_SEND_BEFORE Then
            ViewListViewQue()
        ElseIf LogType = TREE_SELECT_TYPE_SEND_AFTER Then
            ViewListViewSend()
        ElseIf LogType = TREE_SELECT_TYPE_RECEIVE Then
            ViewListViewRecv()
        Else
            ' Covers TREE_SELECT_TYPE_LOG and any other Tag value, showing the selected node's
            ' children instead of records.
            SetLogTypeLit()
        End If
    End Sub

    ' ==================================================================================
    '   Name    :   ViewListViewQue    -- 未送信ログ
    '   Detail  :   リストビューの表示 ( ログタイプが未送信の場合 )
    ' ==================================================================================
    Private Sub ViewListViewQue()
        Dim RecCnt As Integer
        Dim cnt As Integer
        Dim ImgIndex As Integer
        ' Work buffer of 1025 NUL characters, passed to each GetRecItemString call of this
        ' routine, which writes the field text into it. The Select Case blocks below also
        ' overwrite it with display text.
        Dim szWork As String = New String(Chr(0), 1025)
        Dim axItem As ListViewItem
        ' Holds one row: index 0 becomes the item text and indexes 1 to 33 its subitems, matching
        ' the header order.
        Dim axItemStr(33) As String

        ' カラムヘッダ設定
        InitLogColHeader()

        'マウスカーソルの振るチェンジ
        ListView.UseWaitCursor = True

        'ログレコードの件数を取得する
        RecCnt = AxSFCSLogQue1.GetRecCount()

        'レコードの数分FORでまわす
        ToolStripStatusLabel.Text = "ログ件数:" & Str(RecCnt)
        ' A record count of zero or less runs no iterations, so the list stays empty. The status
        ' bar still shows the count through Str, which pads positive numbers with a space, for
        ' example "ログ件数: 12".
        For cnt = 0 To RecCnt - 1
            ' Each row starts with all 34 entries empty, so a field whose read fails shows nothing
            ' rather than the previous row's text.
            ReDim axItemStr(33)
            ' Default image, kept when field 14 cannot be read.
            ImgIndex = 5

            'ログ データ セット
            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 14, szWork)) Then
                ' Starts at 0, so if GetRecComStatus fails, the code below treats the record as
                ' not in status 1.
                Dim sts As Integer = 0

                If (0 = AxSFCSLogQue1.GetRecComStatus(cnt, sts)) Then
                    ' Status 1 gives image 6 and shows field 14 as it is; the branch below is then
                    ' skipped.
                    If (sts = 1) Then
                        ImgIndex = 6
                        axItemStr.SetValue(szWork, 0)
                    End If
                End If

                ' For any status other than 1, the text decides. For example, status 0 with "0"
                ' gives image 5, and status 0 with "3" gives image 4 and shows "3".
                If (sts <> 1) Then
                    If (szWork = "0") Then
                        ImgIndex = 5
                        axItemStr.SetValue("0", 0)
                    Else
                        ImgIndex = 4
                        axItemStr.SetValue(szWork, 0)
                    End If
                End If

            End If

            ' Fields 5 and 6 fill columns 1 and 2 (日付, 時刻). The field numbers do not follow column
            ' order, so each pairing must be kept as written when columns change.
            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 5, szWork)) Then
                axItemStr.SetValue(szWork, 1)
            End If

            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 6, szWork)) Then
                axItemStr.SetValue(szWork, 2)
            End If

            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 15, szWork)) Then
                axItemStr.SetValue(szWork, 3)
            End If

            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 16, szWork)) Then
                axItemStr.SetValue(szWork, 4)
            End If

            ' Field 0 fills column 5 (相手先), and fields 2 and 1 below fill columns 6 and 7. Column
            ' 7 is the one mnuActionView opens.
            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 0, szWork)) Then
                axItemStr.SetValue(szWork, 5)
            End If

            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 2, szWork)) Then
                axItemStr.SetValue(szWork, 6)
            End If

            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 1, szWork)) Then
                axItemStr.SetValue(szWork, 7)
            End If

            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 13, szWork)) Then
                axItemStr.SetValue(szWork, 8)
            End If

            ' Translates the one-character speed code of field 8 into text for column 9. For
            ' example, "E" shows as 14400bps, and any code not listed shows as an empty cell.
            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 8, szWork)) Then
                Select Case szWork
                    Case "2" : szWork = "2400bps"
                    Case "4" : szWork = "4800bps"
                    Case "7" : szWork = "7200bps(V.29)"
                    Case "9" : szWork = "9600bps(V.29)"
                    Case "A" : szWork = "7200bps(V.17)"
                    Case "B" : szWork = "9600bps(V.17)"
                    Case "C" : szWork = "12000bps"
                    Case "E" : szWork = "14400bps"
                    Case "G" : szWork = "16800bps"
                    Case "H" : szWork = "19200bps"
                    Case "I" : szWork = "21600bps"
                    Case "J" : szWork = "24000bps"
                    Case "K" : szWork = "26400bps"
                    Case "L" : szWork = "28800bps"
                    Case "M" : szWork = "31200bps"
                    Case "N" : szWork = "33600bps"
                    Case Else : szWork = ""
                End Select
                axItemStr.SetValue(szWork, 9)
            End If

            ' Field 7 fills column 10 (通信時間) untranslated.
            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 7, szWork)) Then
                axItemStr.SetValue(szWork, 10)
            End If

            ' Field 9 becomes the 画品質 text in column 11. Codes other than N, F and S are blanked.
            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 9, szWork)) Then
                Select Case szWork
                    Case "N" : szWork = "ノーマル"
                    Case "F" : szWork = "ファイン"
                    Case "S" : szWork = "スーパーファイン"
                    Case Else : szWork = ""
                End Select
                axItemStr.SetValue(szWork, 11)
            End If

            ' Field 10 becomes the 符号化 text in column 12. Unlisted codes are blanked.
            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 10, szWork)) Then
                Select Case szWork
                    Case "M" : szWork = "MMR"
                    Case "R" : szWork = "MR"
                    Case "H" : szWork = "MH"
                    Case Else : szWork = ""
                End Select
                axItemStr.SetValue(szWork, 12)
            End If

            ' Field 11 becomes the 用紙サイズ text in column 13. Note that "3" maps to A3 while the
            ' letters map to A4 and B4.
            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 11, szWork)) Then
                Select Case szWork
                    Case "A" : szWork = "A4"
                    Case "B" : szWork = "B4"
                    Case "3" : szWork = "A3"
                    Case Else : szWork = ""
                End Select
                axItemStr.SetValue(szWork, 13)
            End If

            ' Field 12 fills column 14 (エラー訂正). Both "E" and "S" show as ECM, "D" shows as なし, and
            ' anything else is blank.
            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 12, szWork)) Then
                Select Case szWork
                    Case "D" : szWork = "なし"
                    Case "E" : szWork = "ECM"
                    Case "S" : szWork = "ECM"
                    Case Else : szWork = ""
                End Select
                axItemStr.SetValue(szWork, 14)
            End If

            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 34, szWork)) Then
                Select Case szWork
                    Case "N" : szWork = "なし"
                    Case "0" : szWork = "回線１"
                    Case "1" : szWork = "回線２"
                    Case "2" : szWork = "回線３"
                    Case "3" : szWork = "回線４"
                    Case Else : szWork = ""
                End Select
                axItemStr.SetValue(szWork, 15)
            End If

            ' Field 35 fills column 16 (優先順位). Only "N" is blanked, and every other value passes
            ' through unchanged, unlike the mappings above.
            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 35, szWork)) Then
                Select Case szWork
                    Case "N"
                        szWork = ""
                End Select
                axItemStr.SetValue(szWork, 16)
            End If

            ' Fields 4 and 3 fill columns 17 and 18 (リトライ回数, Ｆコード番号) untranslated. From here to
            ' column 32 every field is copied as read.
            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 4, szWork)) Then
                axItemStr.SetValue(szWork, 17)
            End If

            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 3, szWork)) Then
                axItemStr.SetValue(szWork, 18)
            End If

            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 29, szWork)) Then
                axItemStr.SetValue(szWork, 19)
            End If

            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 18, szWork)) Then
                axItemStr.SetValue(szWork, 20)
            End If

            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 19, szWork)) Then
                axItemStr.SetValue(szWork, 21)
            End If

            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 20, szWork)) Then
                axItemStr.SetValue(szWork, 22)
            End If

            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 21, szWork)) Then
                axItemStr.SetValue(szWork, 23)
            End If

            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 22, szWork)) Then
                axItemStr.SetValue(szWork, 24)
            End If

            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 23, szWork)) Then
                axItemStr.SetValue(szWork, 25)
            End If

            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 24, szWork)) Then
                axItemStr.SetValue(szWork, 26)
            End If

            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 25, szWork)) Then
                axItemStr.SetValue(szWork, 27)
            End If

            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 26, szWork)) Then
                axItemStr.SetValue(szWork, 28)
            End If

            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 27, szWork)) Then
                axItemStr.SetValue(szWork, 29)
            End If

            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 28, szWork)) Then
                axItemStr.SetValue(szWork, 30)
            End If

            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 30, szWork)) Then
                axItemStr.SetValue(szWork, 31)
            End If

            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 31, szWork)) Then
                axItemStr.SetValue(szWork, 32)
            End If

            ' Field 17 fills column 33 (ジョブID). The delete routines read this column back as the
            ' record identifier, so it must stay the last entry.
            If (0 = AxSFCSLogQue1.GetRecItemString(cnt, 17, szWork)) Then
                axItemStr.SetValue(szWork, 33)
            End If

            ' The item is built with image -1, then ImageIndex is set to the value chosen above.
            axItem = New ListViewItem(axItemStr, -1)
            axItem.ImageIndex = ImgIndex
            ListView.Items.Add(axItem)

        Next

        'マウスカーソルの振るチェンジ
        ListView.UseWaitCursor = False
    End Sub

    ' ==================================================================================
    '   Name    :   ViewListViewSend    -- 送信ログ
    '   Detail  :   リストビューの表示 ( ログタイプが送信の場合 )
    ' ==================================================================================
    Private Sub ViewListViewSend()
        Dim RecCnt As Integer
        Dim cnt As Integer
        Dim ImgIndex As Integer
        Dim szWork As String = New String(Chr(0), 1025)
        Dim axItem As ListViewItem
        Dim axItemStr(33) As String

        ' カラムヘッダ設定
        InitLogColHeader()
        'マウスカーソルの振るチェンジ
        ListView.UseWaitCursor = True

        'ログレコードの件数を取得する
        RecCnt = AxSFCSLogSned1.GetRecCount()

        'レコードの数分FORでまわす
        ToolStripStatusLabel.Text = "ログ件数:" & Str(RecCnt)
        ' Same loop structure as ViewListViewQue, reading from the sent log control.
        For cnt = 0 To RecCnt - 1
            ' Fresh array per record, so a failed read leaves the cell empty instead of repeating
            ' the previous row.
            ReDim axItemStr(33)
            ' Without a status check, only field 14 decides the image in this log: 3 by default or
            ' for "0", and 4 for any other text.
            ImgIndex = 3


            ' For example, "0" gives image 3 and shows "0", while "5" gives image 4 and shows "5".
            ' If the read fails, image 3 stays and column 0 is empty.
            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 14, szWork)) Then
                If (szWork = "0") Then
                    ImgIndex = 3
                    axItemStr.SetValue("0", 0)
                Else
                    ImgIndex = 4
                    axItemStr.SetValue(szWork, 0)
                End If

            End If

            ' From here on, the field-to-column pairing is identical to ViewListViewQue. A change
            ' to the layout has to be made in all three fill routines.
            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 5, szWork)) Then
                axItemStr.SetValue(szWork, 1)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 6, szWork)) Then
                axItemStr.SetValue(szWork, 2)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 15, szWork)) Then
                axItemStr.SetValue(szWork, 3)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 16, szWork)) Then
                axItemStr.SetValue(szWork, 4)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 0, szWork)) Then
                axItemStr.SetValue(szWork, 5)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 2, szWork)) Then
                axItemStr.SetValue(szWork, 6)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 1, szWork)) Then
                axItemStr.SetValue(szWork, 7)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 13, szWork)) Then
                axItemStr.SetValue(szWork, 8)
            End If

            ' Same speed table as the queued view. Unknown codes become an empty cell.
            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 8, szWork)) Then
                Select Case szWork
                    Case "2" : szWork = "2400bps"
                    Case "4" : szWork = "4800bps"
                    Case "7" : szWork = "7200bps(V.29)"
                    Case "9" : szWork = "9600bps(V.29)"
                    Case "A" : szWork = "7200bps(V.17)"
                    Case "B" : szWork = "9600bps(V.17)"
                    Case "C" : szWork = "12000bps"
                    Case "E" : szWork = "14400bps"
                    Case "G" : szWork = "16800bps"
                    Case "H" : szWork = "19200bps"
                    Case "I" : szWork = "21600bps"
                    Case "J" : szWork = "24000bps"
                    Case "K" : szWork = "26400bps"
                    Case "L" : szWork = "28800bps"
                    Case "M" : szWork = "31200bps"
                    Case "N" : szWork = "33600bps"
                    Case Else : szWork = ""
                End Select
                axItemStr.SetValue(szWork, 9)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 7, szWork)) Then
                axItemStr.SetValue(szWork, 10)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 9, szWork)) Then
                Select Case szWork
                    Case "N" : szWork = "ノーマル"
                    Case "F" : szWork = "ファイン"
                    Case "S" : szWork = "スーパーファイン"
                    Case Else : szWork = ""
                End Select
                axItemStr.SetValue(szWork, 11)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 10, szWork)) Then
                Select Case szWork
                    Case "M" : szWork = "MMR"
                    Case "R" : szWork = "MR"
                    Case "H" : szWork = "MH"
                    Case Else : szWork = ""
                End Select
                axItemStr.SetValue(szWork, 12)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 11, szWork)) Then
                Select Case szWork
                    Case "A" : szWork = "A4"
                    Case "B" : szWork = "B4"
                    Case "3" : szWork = "A3"
                    Case Else : szWork = ""
                End Select
                axItemStr.SetValue(szWork, 13)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 12, szWork)) Then
                Select Case szWork
                    Case "D" : szWork = "なし"
                    Case "E" : szWork = "ECM"
                    Case "S" : szWork = "ECM"
                    Case Else : szWork = ""
                End Select
                axItemStr.SetValue(szWork, 14)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 34, szWork)) Then
                Select Case szWork
                    Case "N" : szWork = "なし"
                    Case "0" : szWork = "回線１"
                    Case "1" : szWork = "回線２"
                    Case "2" : szWork = "回線３"
                    Case "3" : szWork = "回線４"
                    Case Else : szWork = ""
                End Select
                axItemStr.SetValue(szWork, 15)
            End If

            ' Only "N" is blanked for column 16, and other values appear as read.
            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 35, szWork)) Then
                Select Case szWork
                    Case "N"
                        szWork = ""
                End Select
                axItemStr.SetValue(szWork, 16)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 4, szWork)) Then
                axItemStr.SetValue(szWork, 17)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 3, szWork)) Then
                axItemStr.SetValue(szWork, 18)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 29, szWork)) Then
                axItemStr.SetValue(szWork, 19)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 18, szWork)) Then
                axItemStr.SetValue(szWork, 20)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 19, szWork)) Then
                axItemStr.SetValue(szWork, 21)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 20, szWork)) Then
                axItemStr.SetValue(szWork, 22)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 21, szWork)) Then
                axItemStr.SetValue(szWork, 23)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 22, szWork)) Then
                axItemStr.SetValue(szWork, 24)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 23, szWork)) Then
                axItemStr.SetValue(szWork, 25)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 24, szWork)) Then
                axItemStr.SetValue(szWork, 26)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 25, szWork)) Then
                axItemStr.SetValue(szWork, 27)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 26, szWork)) Then
                axItemStr.SetValue(szWork, 28)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 27, szWork)) Then
                axItemStr.SetValue(szWork, 29)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 28, szWork)) Then
                axItemStr.SetValue(szWork, 30)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 30, szWork)) Then
                axItemStr.SetValue(szWork, 31)
            End If

            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 31, szWork)) Then
                axItemStr.SetValue(szWork, 32)
            End If

            ' Field 17 goes to column 33, which DeleteSend reads back as the record identifier.
            If (0 = AxSFCSLogSned1.GetRecItemString(cnt, 17, szWork)) Then
                axItemStr.SetValue(szWork, 33)
            End If
            ' The row keeps image -1 until ImageIndex is set from the field 14 test.
            axItem = New ListViewItem(axItemStr, -1)
            axItem.ImageIndex = ImgIndex
            ListView.Items.Add(axItem)

        Next

        'マウスカーソルの振るチェンジ
        ListView.UseWaitCursor = False
    End Sub

    ' ==================================================================================
    '   Name    :   ViewListViewRecv    -- 受信ログ
    '   Detail  :   リストビューの表示 ( ログタイプが受信の場合 )
    ' ==================================================================================
    Private Sub ViewListViewRecv()
        Dim RecCnt As Integer
        Dim cnt As Integer
        Dim ImgIndex As Integer
        Dim szWork As String = New String(Chr(0), 1025)
        Dim axItem As ListViewItem
        Dim axItemStr(33) As String

        ' Rebuilds the 34-column header only if the list currently has one column or none.
        InitLogColHeader()

        ListView.UseWaitCursor = True
        ' Counts records in the received log as loaded by Load or the last Reload. Records added
        ' since then do not appear until mnuActionUpdate runs.
        RecCnt = AxSFCSLogRecv1.GetRecCount()
        ' For example, 7 records show as "ログ件数: 7", because Str adds a leading space for
        ' non-negative numbers.
        ToolStripStatusLabel.Text = "ログ件数:" + Str(RecCnt)

        ' A count of 0 leaves the list empty with the header still shown.
        For cnt = 0 To RecCnt - 1
            ReDim axItemStr(33)
            ImgIndex = 3


            ' Same image rule as the sent view: "0" or an unreadable field keeps image 3, and any
            ' other text gives image 4.
            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 14, szWork)) Then
                If (szWork = "0") Then
                    ImgIndex = 3
                    axItemStr.SetValue("0", 0)
                Else
                    ImgIndex = 4
                    axItemStr.SetValue(szWork, 0)
                End If

            End If

            ' The field-to-column pairing below matches the other two fill routines entry for
            ' entry.
            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 5, szWork)) Then
                axItemStr.SetValue(szWork, 1)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 6, szWork)) Then
                axItemStr.SetValue(szWork, 2)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 15, szWork)) Then
                axItemStr.SetValue(szWork, 3)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 16, szWork)) Then
                axItemStr.SetValue(szWork, 4)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 0, szWork)) Then
                axItemStr.SetValue(szWork, 5)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 2, szWork)) Then
                axItemStr.SetValue(szWork, 6)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 1, szWork)) Then
                axItemStr.SetValue(szWork, 7)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 13, szWork)) Then
                axItemStr.SetValue(szWork, 8)
            End If

            ' Speed codes are translated exactly as in the other logs; an unlisted code becomes an
            ' empty cell.
            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 8, szWork)) Then
                Select Case szWork
                    Case "2" : szWork = "2400bps"
                    Case "4" : szWork = "4800bps"
                    Case "7" : szWork = "7200bps(V.29)"
                    Case "9" : szWork = "9600bps(V.29)"
                    Case "A" : szWork = "7200bps(V.17)"
                    Case "B" : szWork = "9600bps(V.17)"
                    Case "C" : szWork = "12000bps"
                    Case "E" : szWork = "14400bps"
                    Case "G" : szWork = "16800bps"
                    Case "H" : szWork = "19200bps"
                    Case "I" : szWork = "21600bps"
                    Case "J" : szWork = "24000bps"
                    Case "K" : szWork = "26400bps"
                    Case "L" : szWork = "28800bps"
                    Case "M" : szWork = "31200bps"
                    Case "N" : szWork = "33600bps"
                    Case Else : szWork = ""
                End Select
                axItemStr.SetValue(szWork, 9)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 7, szWork)) Then
                axItemStr.SetValue(szWork, 10)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 9, szWork)) Then
                Select Case szWork
                    Case "N" : szWork = "ノーマル"
                    Case "F" : szWork = "ファイン"
                    Case "S" : szWork = "スーパーファイン"
                    Case Else : szWork = ""
                End Select
                axItemStr.SetValue(szWork, 11)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 10, szWork)) Then
                Select Case szWork
                    Case "M" : szWork = "MMR"
                    Case "R" : szWork = "MR"
                    Case "H" : szWork = "MH"
                    Case Else : szWork = ""
                End Select
                axItemStr.SetValue(szWork, 12)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 11, szWork)) Then
                Select Case szWork
                    Case "A" : szWork = "A4"
                    Case "B" : szWork = "B4"
                    Case "3" : szWork = "A3"
                    Case Else : szWork = ""
                End Select
                axItemStr.SetValue(szWork, 13)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 12, szWork)) Then
                Select Case szWork
                    Case "D" : szWork = "なし"
                    Case "E" : szWork = "ECM"
                    Case "S" : szWork = "ECM"
                    Case Else : szWork = ""
                End Select
                axItemStr.SetValue(szWork, 14)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 34, szWork)) Then
                Select Case szWork
                    Case "N" : szWork = "なし"
                    Case "0" : szWork = "回線１"
                    Case "1" : szWork = "回線２"
                    Case "2" : szWork = "回線３"
                    Case "3" : szWork = "回線４"
                    Case Else : szWork = ""
                End Select
                axItemStr.SetValue(szWork, 15)
            End If

            ' Field 35 is passed through except "N", which becomes an empty cell.
            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 35, szWork)) Then
                Select Case szWork
                    Case "N"
                        szWork = ""
                End Select
                axItemStr.SetValue(szWork, 16)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 4, szWork)) Then
                axItemStr.SetValue(szWork, 17)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 3, szWork)) Then
                axItemStr.SetValue(szWork, 18)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 29, szWork)) Then
                axItemStr.SetValue(szWork, 19)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 18, szWork)) Then
                axItemStr.SetValue(szWork, 20)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 19, szWork)) Then
                axItemStr.SetValue(szWork, 21)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 20, szWork)) Then
                axItemStr.SetValue(szWork, 22)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 21, szWork)) Then
                axItemStr.SetValue(szWork, 23)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 22, szWork)) Then
                axItemStr.SetValue(szWork, 24)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 23, szWork)) Then
                axItemStr.SetValue(szWork, 25)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 24, szWork)) Then
                axItemStr.SetValue(szWork, 26)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 25, szWork)) Then
                axItemStr.SetValue(szWork, 27)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 26, szWork)) Then
                axItemStr.SetValue(szWork, 28)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 27, szWork)) Then
                axItemStr.SetValue(szWork, 29)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 28, szWork)) Then
                axItemStr.SetValue(szWork, 30)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 30, szWork)) Then
                axItemStr.SetValue(szWork, 31)
            End If

            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 31, szWork)) Then
                axItemStr.SetValue(szWork, 32)
            End If

            ' Field 17 becomes column 33, which DeleteRecv sends as the identifier of each
            ' selected record.
            If (0 = AxSFCSLogRecv1.GetRecItemString(cnt, 17, szWork)) Then
                axItemStr.SetValue(szWork, 33)
            End If
            ' Added in record order. Any sorter assigned by ListView_ColumnClick is still set on
            ' the list.
            axItem = New ListViewItem(axItemStr, -1)
            axItem.ImageIndex = ImgIndex
            ListView.Items.Add(axItem)

        Next

        ' Restores the normal cursor set at the top of this routine.
        ListView.UseWaitCursor = False
    End Sub

    ' ==================================================================================
    '   Name    :   ListView_MouseDown
    '   Detail  :   リストビューのマウスボタンダウン処理
    ' ==================================================================================
    Private Sub ListView_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView.MouseDown
        ' マウス右ボタンダウン＞データセット
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Only the right button sets the flag. ListView_Click relies on it still being set
            ' when Click runs, that is, before ListView_MouseUp clears it.
            s_iMouseClickMode = s_cstMouseClickMode_RightClick
        End If
    End Sub

    ' ==================================================================================
    '   Name    :   ListView_MouseUp
    '   Detail  :   リストビューのマウスボタンアップ処理
    ' ==================================================================================
    Private Sub ListView_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView.MouseUp
        ' マウスボタンダウンクリア
        s_iMouseClickMode = s_cstMouseClickMode_Non
    End Sub

    ' ==================================================================================
    '   Name    :   ListView_MouseDoubleClick
    '   Detail  :   リストビューのマウスダブルクリック処理
    ' ==================================================================================
    Private Sub ListView_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView.MouseDoubleClick
        ' The double-click position is hit-tested so that clicks on empty space below the rows do
        ' nothing.
        Dim hit As ListViewHitTestInfo
        Dim myPoint As System.Drawing.Point

        myPoint.X = e.X
        myPoint.Y = e.Y
        ' e.X and e.Y are already in list coordinates, so they are passed to HitTest unchanged.
        hit = ListView.HitTest(myPoint)
        ' アイテム上でクリックされたか
        If Not hit.Item Is Nothing Then
            ' On the log-type list, rows stand for child nodes, and a double-click selects the
            ' matching node instead of opening a viewer.
            If TreeView.SelectedNode.Tag = TREE_SELECT_TYPE_LOG Then
                ' hit.Item.Text is the column 0 text, which SetLogTypeLit took from the child
                ' node's Text. These literals must match the node texts.
                If hit.Item.Text = "未送信" Then
                    FocusNodePosition("未送信")
                ElseIf hit.Item.Text = "送信" Then
                    FocusNodePosition("送信")
                ElseIf hit.Item.Text = "受信" Then
                    FocusNodePosition("受信")
                End If
            Else
                ' On a log list, opens the viewer for the first selected row. This is not
                ' necessarily the row that was hit, since mnuActionView reads SelectedItems.
                mnuActionView()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selects the first node, in GetAllNodes order, whose Text equals the argument, and moves
    ''' focus to the tree. If no node matches, nothing changes.
    ''' </summary>
    Private Sub FocusNodePosition(ByVal Text As [String])
        Dim t As TreeNode
        ' GetAllNodes builds a new flat list on each call, so the search covers every level of the
        ' tree.
        For Each t In GetAllNodes(TreeView.Nodes)
            If t.Text = Text Then
                ' Setting SelectedNode raises TreeView_AfterSelect, which rebuilds the list for
                ' that log.
                TreeView.SelectedNode = t
                TreeView.Focus()
                ' Stops at the first match, so of two nodes with the same text, the one higher in
                ' the tree wins.
                Return
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns every node of the collection in depth-first pre-order. For example, root A with
    ''' children B (with child C) and D gives A, B, C, D.
    ''' </summary>
    Private Function GetAllNodes(ByVal Nodes As TreeNodeCollection) As ArrayList
        Dim list As New ArrayList
        For Each node As TreeNode In Nodes
            list.Add(node)
            ' GetNodeCount(False) counts direct children only. The recursion reaches deeper levels
            ' one call at a time.
            If node.GetNodeCount(False) > 0 Then
                list.AddRange(GetAllNodes(node.Nodes))
            End If
        Next
        Return list
    End Function

    ' ==================================================================================
    '   Name    :   ListView_Click
    '   Detail  :   リストビュークリック処理
    ' ==================================================================================
    Private Sub ListView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView.Click
        ' A new ContextMenu is built on each right click so its items always point at the current
        ' handlers.
        Dim contextMenu1 As ContextMenu
        Dim CursorPoint As POINTAPI

        ' ログタイプ静的でない場合
        If TreeView.SelectedNode.Tag <> TREE_SELECT_TYPE_LOG Then
            ' ポップアップメニュー作成
            If s_iMouseClickMode = s_cstMouseClickMode_RightClick Then
                ' Reached only for log lists and only while a right button press is recorded.
                contextMenu1 = New ContextMenu
                ' Reads the cursor now rather than using event coordinates, since this Click
                ' handler receives plain EventArgs.
                GetCursorPos(CursorPoint)
                ' Converts to the client coordinates of the list's grandparent, the same control
                ' the menu is shown on below. Both must stay the same control or the menu appears
                ' offset.
                ScreenToClient(ListView.Parent.Parent.Handle.ToInt32, CursorPoint)
                ' コンテクストメニュー生成
                If Not MenuStrip1.ContextMenu Is Nothing Then MenuStrip1.ContextMenu.Dispose()
                ' The previous menu is disposed just above before being replaced, so repeated
                ' right clicks do not accumulate menus.
                MenuStrip1.ContextMenu = contextMenu1
                ' The popup items reuse the designer popup handlers, so the viewer and delete
                ' behave the same as from the menu bar.
                MenuStrip1.ContextMenu.MenuItems.Add(New MenuItem("ビューア （&V）", New EventHandler(AddressOf Me.PopViwerToolStripMenuItem_Click)))
                ' Delete from the popup goes through mnuActionDelete, which asks for confirmation
                ' first.
                MenuStrip1.ContextMenu.MenuItems.Add(New MenuItem("削除 （&D）", New EventHandler(AddressOf Me.PopDelToolStripMenuItem_Click)))
                ' コンテクストメニュー表示
                MenuStrip1.ContextMenu.Show(ListView.Parent.Parent, New Point(CursorPoint.x, CursorPoint.y))
            End If
        End If

    End Sub

    ' ==================================================================================
    '   Name    :   ListView_ColumnClick
    '   Detail  :   リストビューコラムクリック処理
    ' ==================================================================================
    Private Sub ListView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView.ColumnClick
        ' Sorting applies only to log lists; the log-type list has no sorter.
        Dim work As SortOrder

        ' ログタイプ静的でない場合
        If TreeView.SelectedNode.Tag <> TREE_SELECT_TYPE_LOG Then
            ' ソート設定
            If s_bListViewSort = True Then
                ' The flag was True, so this click sorts ascending and the next one descending.
                work = Windows.Forms.SortOrder.Ascending
                s_bListViewSort = False
            Else
                ' First click after start-up lands here, because the flag starts False.
                work = Windows.Forms.SortOrder.Descending
                s_bListViewSort = True
            End If
            ' ソート呼び出し
            ListView.ListViewItemSorter = New ListViewItemComparer(e.Column, work)
            ' Sorts with the comparer just assigned, by the text of the clicked column.
            ListView.Sort()
        End If

    End Sub

    ' ==================================================================================
    '   Name    :   TreeView_AfterSelect
    '   Detail  :   ツリービュー選択後処理
    ' ==================================================================================
    Private Sub TreeView_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView.AfterSelect
        ' The single place where a tree selection rebuilds the list. It is reached from user
        ' clicks, from FocusNodePosition, and from the root selection at the end of
        ' MainFrame_Load.
        SetListView(CShort(TreeView.SelectedNode.Tag))
    End Sub

    ' ==================================================================================
    '   Name    :   UpdateToolStripButton_Click
    '   Detail  :   最新の情報に更新
    ' ==================================================================================
    Private Sub UpdateToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateToolStripButton.Click
        ' Shares mnuActionUpdate with the menu bar item, so both reload the selected log.
        mnuActionUpdate()
    End Sub

    ' ==================================================================================
    '   Name    :   ViewToolStripButton_Click
    '   Detail  :   ビューア
    ' ==================================================================================
    Private Sub ViewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewToolStripButton.Click
        ' Shares mnuActionView with the menu item, the popup item and double-click.
        mnuActionView()
    End Sub

    ' ==================================================================================
    '   Name    :   AboutToolStripButton_Click
    '   Detail  :   バージョン情報
    ' ==================================================================================
    Private Sub AboutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripButton.Click
        ' Shown modally, so the main window waits until the dialog closes. The menu bar item below
        ' shows the same instance.
        frmAbout.DefInstance.ShowDialog()
    End Sub

#Region " ポップアップメニュー対応 "

    ' ==================================================================================
    '   Name    :   PopViwerToolStripMenuItem_Click
    '   Detail  :   ポップアップメニュー ビューア
    ' ==================================================================================
    Private Sub PopViwerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PopViwerToolStripMenuItem.Click
        ' Same viewer action as the toolbar button, for the first selected row.
        mnuActionView()
    End Sub

    ' ==================================================================================
    '   Name    :   PopDelToolStripMenuItem_Click
    '   Detail  :   ポップアップメニュー 削除
    ' ==================================================================================
    Private Sub PopDelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PopDelToolStripMenuItem.Click
        ' Asks for confirmation before any delete command is written.
        mnuActionDelete()
    End Sub

#End Region

#Region " メニューバー対応 "


    ' ==================================================================================
    '   Name    :   UpdateToolStripMenuItem_Click
    '   Detail  :   メニュー 最新の情報に更新
    ' ==================================================================================
    Private Sub UpdateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateToolStripMenuItem.Click
        ' Same refresh as the toolbar button.
        mnuActionUpdate()
    End Sub

    ' ==================================================================================
    '   Name    :   ExitToolStripMenuItem_Click
    '   Detail  :   メニュー ＦＡＸ情報表示の終了
    ' ==================================================================================
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Closing raises MainFrame_FormClosed, which releases the three log controls when loading
        ' finished.
        Me.Close()
    End Sub

    ' ==================================================================================
    '   Name    :   DelToolStripMenuItem_Click
    '   Detail  :   メニュー 削除
    ' ==================================================================================
    Private Sub DelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DelToolStripMenuItem.Click
        ' Goes through the same confirmation as the popup delete item.
        mnuActionDelete()
    End Sub

    ' ==================================================================================
    '   Name    :   ToolBarToolStripMenuItem_Click
    '   Detail  :   メニュー ツールバー
    ' ==================================================================================
    Private Sub ToolBarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolBarToolStripMenuItem.Click
        ' Flips the check mark and then mirrors it onto the toolbar, so the mark and the
        ' visibility stay in step.
        ToolBarToolStripMenuItem.Checked = Not ToolBarToolStripMenuItem.Checked
        ToolStrip.Visible = ToolBarToolStripMenuItem.Checked
    End Sub

    ' ==================================================================================
    '   Name    :   StatusBarToolStripMenuItem_Click
    '   Detail  :   メニュー ステータスバー
    ' ==================================================================================
    Private Sub StatusBarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StatusBarToolStripMenuItem.Click
        ' Same toggle pattern for the status bar, which also holds the record count.
        StatusBarToolStripMenuItem.Checked = Not StatusBarToolStripMenuItem.Checked
        StatusStrip.Visible = StatusBarToolStripMenuItem.Checked
    End Sub

    ' ==================================================================================
    '   Name    :   ViewerToolStripMenuItem_Click
    '   Detail  :   メニュー ビューア
    ' ==================================================================================
    Private Sub ViewerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewerToolStripMenuItem.Click
        ' Same viewer action as the toolbar button.
        mnuActionView()
    End Sub

    ' ==================================================================================
    '   Name    :   AboutToolStripMenuItem_Click
    '   Detail  :   メニュー FAX情報表示 のバージョン情報
    ' ==================================================================================
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        ' Same modal dialog as the toolbar button.
        frmAbout.DefInstance.ShowDialog()
    End Sub

#End Region

#Region " 各種イベント "

    ' ==================================================================================
    '   Name    :   mnuActionView
    '   Detail  :   ビューア表示
    ' ==================================================================================
    Private Sub mnuActionView()
        ' Builds a command line that starts the external viewer on the file named in column 7 of
        ' the first selected row.
        Dim Path As String
        Dim Work As String
        Dim Fname As String
        Dim Exec As String

        ' ログタイプ静的の場合処理抜け
        If TreeView.SelectedNode.Tag = TREE_SELECT_TYPE_LOG Then
            ' The log-type list has no file column, so there is nothing to open.
            Exit Sub
        End If

        ' 選択されているアイテムが存在するか
        If ListView.SelectedItems.Count = 0 Then
            ' With several rows selected, only the first in SelectedItems is opened.
            Exit Sub
        End If


        ' STARFAXの存在パスを取得する
        Path = New String(Chr(0), 160 + 1)
        ' The folder is written into a 161-character NUL-filled buffer. If GetSfcsFolder returns
        ' nonzero, no viewer is started and no message is shown.
        If (0 = AxSFCSEnv1.GetSfcsFolder(Path)) Then
            ' Quotes are removed from the file name so that the quotes added below are the only
            ' ones.
            Fname = ListView.SelectedItems(0).SubItems(7).Text.Replace("""", "")
            Exec = "\SfCsVw.exe"
            Work = " /Tビューア "
            ' For example, folder C:\F and file a.tif give "C:\F\SfCsVw.exe" /Tビューア "a.tif", with
            ' both the program path and the file name quoted so spaces survive.
            Work = """" & Path & Exec & Chr(34) & Work & Chr(34) & Fname & Chr(34)

            ' Shell starts the viewer and returns without waiting for it.
            Call Shell(Work, AppWinStyle.NormalFocus)
        End If

    End Sub

    ' ==================================================================================
    '   Name    :   mnuActionDisable
    '   Detail  :   操作無効
    ' ==================================================================================
    Private Sub mnuActionDisable()
        ' On the log-type list, the refresh, viewer and delete commands are disabled; otherwise
        ' all of them are enabled. Exit, About and the bar toggles are not touched.
        If TreeView.SelectedNode.Tag = TREE_SELECT_TYPE_LOG Then
            UpdateToolStripButton.Enabled = False
            ViewToolStripButton.Enabled = False

            UpdateToolStripMenuItem.Enabled = False
            DelToolStripMenuItem.Enabled = False
            ViewerToolStripMenuItem.Enabled = False
        Else
            ' Enabling here is what makes these commands usable again after leaving the log-type
            ' list.
            UpdateToolStripButton.Enabled = True
            ViewToolStripButton.Enabled = True

            UpdateToolStripMenuItem.Enabled = True
            DelToolStripMenuItem.Enabled = True
            ViewerToolStripMenuItem.Enabled = True
        End If

    End Sub

    ' ==================================================================================
    '   Name    :   mnuActionUpdate
    '   Detail  :   最新の情報に更新
    ' ==================================================================================
    Private Sub mnuActionUpdate()
        ' ログタイプ静的の場合処理抜け
        If TreeView.SelectedNode.Tag = TREE_SELECT_TYPE_LOG Then
            ' The log-type list has no control to reload.
            Exit Sub
        End If

        ' ログの種類によって処理分け
        If TreeView.SelectedNode.Tag = TREE_SELECT_TYPE_SEND_BEFORE Then
            ' Reloads only the log shown, so the other two keep their previous data until they are
            ' refreshed in turn.
            AxSFCSLogQue1.Reload(1)
        ElseIf TreeView.SelectedNode.Tag = TREE_SELECT_TYPE_SEND_AFTER Then
            AxSFCSLogSned1.Reload(1)
        ElseIf TreeView.SelectedNode.Tag = TREE_SELECT_TYPE_RECEIVE Then
            AxSFCSLogRecv1.Reload(1)
        End If

        'リストビューを表示する
        SetListView(CShort(TreeView.SelectedNode.Tag))

    End Sub

    ' ==================================================================================
    '   Name    :   mnuActionDelete
    '   Detail  :   削除
    ' ==================================================================================
    Private Sub mnuActionDelete()
        ' Holds the MsgBox result compared below.
        Dim Sts As Short

        ' ログタイプで処理分岐
        Select Case TreeView.SelectedNode.Tag
            Case TREE_SELECT_TYPE_SEND_BEFORE ' 未送信
                ' DefaultButton2 makes Cancel the default, so pressing Enter does not delete. Only
                ' an OK answer continues.
                Sts = MsgBox("選択された 未送信情報 を削除してよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, g_cstTITLE)
                ' A Tag outside the three log types matches no Case, so no dialog appears and
                ' nothing is deleted.
                If Sts = MsgBoxResult.Ok Then
                    DeleteQue()
                End If
            Case TREE_SELECT_TYPE_SEND_AFTER ' 送信
                Sts = MsgBox("選択された 送信情報 を削除してよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, g_cstTITLE)
                If Sts = MsgBoxResult.Ok Then
                    DeleteSend()
                End If
            Case TREE_SELECT_TYPE_RECEIVE ' 受信
                Sts = MsgBox("選択された 受信情報 を削除してよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, g_cstTITLE)
                If Sts = MsgBoxResult.Ok Then
                    DeleteRecv()
                End If
        End Select

    End Sub

#End Region

#Region " ログ削除処理 "


    ''' <summary>
    ''' Builds a delete command for the selected queued records. The list is not rebuilt here, so
    ''' the rows stay until mnuActionUpdate reloads the log.
    ''' </summary>
    Private Sub DeleteQue()
        Dim strID As String
        Dim sil As ListView.SelectedListViewItemCollection
        Dim selItem As ListViewItem

        ' An empty list ends here before the control's delete state is touched.
        If ListView.Items.Count = 0 Then
            Exit Sub
        End If

        sil = ListView.SelectedItems
        ' The order is ResetDelInfo, then AddDelInfo for each selected row, then MakeDelMission.
        ' Resetting first keeps identifiers from an earlier delete out of this command.
        AxSFCSLogQue1.ResetDelInfo()

        For Each selItem In sil
            ' Column 33 holds field 17 as read by ViewListViewQue. With no row selected, the loop
            ' adds nothing and MakeDelMission still runs on an empty set.
            strID = selItem.SubItems(33).Text

            'JobIDを追加する
            AxSFCSLogQue1.AddDelInfo(strID)
        Next

        '削除命令を作成する
        AxSFCSLogQue1.MakeDelMission()
    End Sub


    ''' <summary>
    ''' Same steps as DeleteQue against the sent log control.
    ''' </summary>
    Private Sub DeleteSend()
        Dim strID As String

        Dim sil As ListView.SelectedListViewItemCollection
        Dim selItem As ListViewItem

        ' Nothing is reset or written when the list is empty.
        If ListView.Items.Count = 0 Then
            Exit Sub
        End If

        sil = ListView.SelectedItems
        ' Clears earlier identifiers before this batch is added.
        AxSFCSLogSned1.ResetDelInfo()

        For Each selItem In sil
            ' Column 33 is the identifier column filled by ViewListViewSend.
            strID = selItem.SubItems(33).Text
            'JobIDを追加する
            AxSFCSLogSned1.AddDelInfo(strID)
        Next

        '削除命令を作成する
        AxSFCSLogSned1.MakeDelMission()
    End Sub


    ''' <summary>
    ''' Same steps as DeleteQue against the received log control.
    ''' </summary>
    Private Sub DeleteRecv()
        Dim strID As String

        Dim sil As ListView.SelectedListViewItemCollection
        Dim selItem As ListViewItem

        ' Nothing is reset or written when the list is empty.
        If ListView.Items.Count = 0 Then
            Exit Sub
        End If

        sil = ListView.SelectedItems
        ' Clears earlier identifiers before this batch is added.
        AxSFCSLogRecv1.ResetDelInfo()

        For Each selItem In sil
            ' Column 33 is the identifier column filled by ViewListViewRecv. Each selected row
            ' adds one identifier in selection order.
            strID = selItem.SubItems(33).Text
            'JobIDを追加する
            AxSFCSLogRecv1.AddDelInfo(strID)
        Next

        '削除命令を作成する
        AxSFCSLogRecv1.MakeDelMission()
    End Sub
#End Region

End Class
