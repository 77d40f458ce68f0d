Imports System.Reflection

' MainFrame as the program starts it, against a temporary fax-server folder.
<TestFixture>
Public Class MainFrameTests

    Private server As FaxServerFolder
    Private frame As MainFrame

    <SetUp>
    Public Sub StartProgram()
        ' Each record is a list of field=value pairs, and the assertions below show where each
        ' field lands: field 17 is the job id read back in column 33, and field 14 is the result
        ' shown in column 0.
        server = New FaxServerFolder()
        ' Q2 carries codes no decoder knows (X, Q, Z, C, X), so its columns 9 and 11 to 14 come
        ' out empty, while its N in field 34 becomes なし and its 5 in field 35 is shown as is.
        server.WriteLog("Que",
            FaxServerFolder.Record("14=0", "36=1", "17=Q1", "0=山田商事", "1=Que\q1.tif", "8=A", "9=S", "10=R", "11=3", "12=S", "34=2", "35=N"),
            FaxServerFolder.Record("14=E21", "17=Q2", "8=X", "9=Q", "10=Z", "11=C", "12=X", "34=N", "35=5"),
            FaxServerFolder.Record("14=0", "36=0", "17=Q3"))
        ' S2 has the latest date and S1 the earliest, and they are written out of date order so
        ' that a date sort visibly moves them.
        server.WriteLog("Send",
            FaxServerFolder.Record("14=0", "17=S1", "5=2026/12/01", "8=N", "9=F", "10=M", "11=A", "12=D", "34=0"),
            FaxServerFolder.Record("14=E1", "17=S2", "5=2026/12/03"),
            FaxServerFolder.Record("14=0", "17=S3", "5=2026/12/02"))
        server.WriteLog("Recv",
            FaxServerFolder.Record("14=0", "17=R1", "8=2", "9=N", "10=H", "11=B", "12=E", "34=3", "35=1"),
            FaxServerFolder.Record("14=9", "17=R2"))
        ' The form reads the logs itself, so it is created only after all three are written; Show
        ' plus DoEvents lets loading and the start-up selection finish before any test looks.
        frame = New MainFrame()
        frame.Show()
        Application.DoEvents()
    End Sub

    <TearDown>
    Public Sub CloseProgram()
        ' Close runs the form's closing path before Dispose frees it, and the server folder goes
        ' last because the logs are read from it.
        frame.Close()
        frame.Dispose()
        server.Dispose()
    End Sub

    Private Sub SelectNode(ByVal text As String)
        ' Node 0 is the root, with the three log nodes under it; First throws if no child has the
        ' text, so a misspelled name fails the test at once.
        Dim root As TreeNode = frame.TreeView.Nodes(0)
        frame.TreeView.SelectedNode = If(text = root.Text, root, root.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = text))
        ' Pumps queued messages so the list has been refilled for the new node before the caller
        ' reads it.
        Application.DoEvents()
    End Sub

    Private Function Column(ByVal n As Integer) As String()
        ' Reads one subitem per row in display order; SubItems(n) throws when a row has fewer
        ' columns, which is why overview rows are only read at column 0.
        Return frame.ListView.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(n).Text).ToArray()
    End Function

    Private Function Images() As Integer()
        Return frame.ListView.Items.Cast(Of ListViewItem)().Select(Function(i) i.ImageIndex).ToArray()
    End Function

    <Test>
    Public Sub StartLoadsTheLogsAndTheOverviewListsThem()
        ' The counts equal the records written in StartProgram: three, three and two.
        Assert.That(frame.AxSFCSLogQue1.GetRecCount(), [Is].EqualTo(3))
        Assert.That(frame.AxSFCSLogSned1.GetRecCount(), [Is].EqualTo(3))
        Assert.That(frame.AxSFCSLogRecv1.GetRecCount(), [Is].EqualTo(2))
        ' The start selects the root, so F5 before any click finds it and leaves the overview.
        frame.UpdateToolStripMenuItem.PerformClick()
        Assert.That(Column(0), [Is].EqualTo({"未送信", "送信", "受信"}))
        ' Delete stays disabled on the overview, while the unsent view enables it.
        Assert.That(frame.DelToolStripMenuItem.Enabled, [Is].False)
    End Sub

    <Test>
    Public Sub UnsentViewDecodesItsRecords()
        SelectNode("未送信")
        Assert.That(frame.ToolStripStatusLabel.Text, [Is].EqualTo("ログ件数: 3"))
        ' With 34 columns, column 33, the job id, is the last.
        Assert.That(frame.ListView.Columns.Count, [Is].EqualTo(34))
        ' Status 1 gives image 6; otherwise result "0" gives 5 and any other result 4.
        Assert.That(Images(), [Is].EqualTo({6, 4, 5}))
        ' Worked example for Q1: 8=A is shown as 7200bps(V.17), 11=3 as A3 and 34=2 as 回線３, while
        ' 35=N leaves column 16 empty.
        Assert.That(Column(0), [Is].EqualTo({"0", "E21", "0"}))
        Assert.That(Column(5), [Is].EqualTo({"山田商事", "", ""}))
        Assert.That(Column(7), [Is].EqualTo({"Que\q1.tif", "", ""}))
        Assert.That(Column(9), [Is].EqualTo({"7200bps(V.17)", "", ""}))
        Assert.That(Column(11), [Is].EqualTo({"スーパーファイン", "", ""}))
        Assert.That(Column(12), [Is].EqualTo({"MR", "", ""}))
        Assert.That(Column(13), [Is].EqualTo({"A3", "", ""}))
        Assert.That(Column(14), [Is].EqualTo({"ECM", "", ""}))
        Assert.That(Column(15), [Is].EqualTo({"回線３", "なし", ""}))
        Assert.That(Column(16), [Is].EqualTo({"", "5", ""}))
        Assert.That(Column(33), [Is].EqualTo({"Q1", "Q2", "Q3"}))
        Assert.That(frame.DelToolStripMenuItem.Enabled, [Is].True)
    End Sub

    <Test>
    Public Sub SentViewDecodesItsRecords()
        SelectNode("送信")
        Assert.That(frame.ToolStripStatusLabel.Text, [Is].EqualTo("ログ件数: 3"))
        ' In the sent view, result 0 gives image 3 and E1 gives 4; no row here takes 5 or 6.
        Assert.That(Images(), [Is].EqualTo({3, 4, 3}))
        Assert.That(Column(0), [Is].EqualTo({"0", "E1", "0"}))
        ' S1 uses other codes than Q1: N gives 33600bps, M gives MMR, A gives A4, D gives なし and
        ' 34=0 gives 回線１.
        Assert.That(Column(9)(0), [Is].EqualTo("33600bps"))
        Assert.That(Column(11)(0), [Is].EqualTo("ファイン"))
        Assert.That(Column(12)(0), [Is].EqualTo("MMR"))
        Assert.That(Column(13)(0), [Is].EqualTo("A4"))
        Assert.That(Column(14)(0), [Is].EqualTo("なし"))
        Assert.That(Column(15)(0), [Is].EqualTo("回線１"))
        Assert.That(Column(33), [Is].EqualTo({"S1", "S2", "S3"}))
    End Sub

    <Test>
    Public Sub ReceivedViewDecodesItsRecords()
        SelectNode("受信")
        Assert.That(frame.ToolStripStatusLabel.Text, [Is].EqualTo("ログ件数: 2"))
        ' R2's result 9 takes image 4, as E1 does in the sent view.
        Assert.That(Images(), [Is].EqualTo({3, 4}))
        Assert.That(Column(0), [Is].EqualTo({"0", "9"}))
        ' Worked example for R1: 8=2 is shown as 2400bps, 34=3 as 回線４, and 35=1 is shown as 1.
        Assert.That(Column(9)(0), [Is].EqualTo("2400bps"))
        Assert.That(Column(11)(0), [Is].EqualTo("ノーマル"))
        Assert.That(Column(12)(0), [Is].EqualTo("MH"))
        Assert.That(Column(13)(0), [Is].EqualTo("B4"))
        Assert.That(Column(14)(0), [Is].EqualTo("ECM"))
        Assert.That(Column(15)(0), [Is].EqualTo("回線４"))
        Assert.That(Column(16)(0), [Is].EqualTo("1"))
        Assert.That(Column(33), [Is].EqualTo({"R1", "R2"}))
    End Sub

    <Test>
    Public Sub RefreshRereadsTheChangedLog()
        SelectNode("受信")
        ' WriteLog replaces the log's records, as the count dropping from 2 to 1 shows, so the
        ' refresh must reread the file rather than keep the first load.
        server.WriteLog("Recv", FaxServerFolder.Record("14=0", "17=R7"))
        ' The refresh keeps the selected node, so the received view is reread in place.
        frame.UpdateToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Assert.That(frame.ToolStripStatusLabel.Text, [Is].EqualTo("ログ件数: 1"))
        Assert.That(Column(33), [Is].EqualTo({"R7"}))
    End Sub

    <Test>
    Public Sub DeleteAsksThenWritesTheSelectedJobIds()
        SelectNode("未送信")
        ' Rows 0 and 2 are Q1 and Q3, and their job ids, not their results, are what reach the
        ' command.
        frame.ListView.Items(0).Selected = True
        frame.ListView.Items(2).Selected = True

        ' asked is the dialog handed to Press; not Nothing shows that Delete asks first, and
        ' Cancel must leave QueDel empty.
        Dim asked As Form = WithDialog(Sub() frame.DelToolStripMenuItem.PerformClick(), Sub(d) Press(d, "Cancel"))
        Assert.That(asked, [Is].Not.Null)
        Assert.That(server.DeleteCommands("QueDel"), [Is].Empty)

        WithDialog(Sub() frame.DelToolStripMenuItem.PerformClick(), Sub(d) Press(d, "OK"))
        ' Both ids go into a single command in row order, and only the unsent log's QueDel
        ' receives it.
        Assert.That(server.DeleteCommands("QueDel"), [Is].EqualTo({New String() {"Q1", "Q3"}}))
        Assert.That(server.DeleteCommands("SendDel"), [Is].Empty)
    End Sub

    <Test>
    Public Sub ColumnClickSortsDescendingThenAscending()
        SelectNode("送信")
        ' OnColumnClick is protected, so reflection raises ColumnClick the way a header click
        ' would.
        Dim click As MethodInfo = GetType(ListView).GetMethod("OnColumnClick", BindingFlags.Instance Or BindingFlags.NonPublic)
        click.Invoke(frame.ListView, {New ColumnClickEventArgs(1)})
        ' Column 1 holds field 5, the date, and the first click on a column sorts it descending,
        ' which puts S2 first.
        Assert.That(Column(1), [Is].EqualTo({"2026/12/03", "2026/12/02", "2026/12/01"}))
        click.Invoke(frame.ListView, {New ColumnClickEventArgs(1)})
        Assert.That(Column(1), [Is].EqualTo({"2026/12/01", "2026/12/02", "2026/12/03"}))
        ' The overview's one-column rows are not sorted by the log's column.
        SelectNode("ログ")
        Assert.That(Column(0), [Is].EqualTo({"未送信", "送信", "受信"}))
    End Sub

    <Test>
    Public Sub ToolBarAndStatusBarToggle()
        frame.ToolBarToolStripMenuItem.PerformClick()
        frame.StatusBarToolStripMenuItem.PerformClick()
        ' Or is false only when both parts are false, so each bar is hidden and its menu item
        ' unchecked.
        Assert.That(frame.ToolStrip.Visible Or frame.ToolBarToolStripMenuItem.Checked, [Is].False)
        Assert.That(frame.StatusStrip.Visible Or frame.StatusBarToolStripMenuItem.Checked, [Is].False)
        frame.ToolBarToolStripMenuItem.PerformClick()
        frame.StatusBarToolStripMenuItem.PerformClick()
        ' And is true only when both parts hold, so a second click restores bar and check mark
        ' together.
        Assert.That(frame.ToolStrip.Visible And frame.ToolBarToolStripMenuItem.Checked, [Is].True)
        Assert.That(frame.StatusStrip.Visible And frame.StatusBarToolStripMenuItem.Checked, [Is].True)
    End Sub

    <Test>
    Public Sub ViewerOpensTheSelectedRowsFile()
        ' The server's viewer is replaced by a script that writes down its arguments.
        Dim viewer As String = Path.Combine(server.Root, "SfCsVw.exe")
        Dim arguments As String = Path.Combine(server.Root, "arguments")
        ' A shell script that needs /bin/sh and chmod; it writes each argument it gets on its own
        ' line into the arguments file.
        File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "printf '%s\n' ""$@"" > """ & arguments & """" & vbLf)
        Process.Start("chmod", "+x """ & viewer & """").WaitForExit()

        ' Nothing opens with no row selected, nor on the overview.
        SelectNode("未送信")
        frame.ViewerToolStripMenuItem.PerformClick()
        SelectNode("ログ")
        frame.ListView.Items(0).Selected = True
        frame.ViewerToolStripMenuItem.PerformClick()
        ' Gives a viewer started by mistake time to write its file before the file's absence is
        ' asserted.
        Threading.Thread.Sleep(1000)
        Assert.That(File.Exists(arguments), [Is].False)

        SelectNode("未送信")
        frame.ListView.Items(0).Selected = True
        frame.ViewerToolStripMenuItem.PerformClick()
        Dim waited As Integer = 0
        ' Polls for about ten seconds at most, because the viewer runs as a separate process.
        Do Until File.Exists(arguments) OrElse waited > 10000
            Threading.Thread.Sleep(100)
            waited += 100
        Loop
        ' The viewer gets /Tビューア and the row's path exactly as stored in field 1, still relative.
        Assert.That(File.ReadAllLines(arguments), [Is].EqualTo({"/Tビューア", "Que\q1.tif"}))
    End Sub

    ' Raises a mouse event on the list as a person's click would.
    Private Sub Mouse(ByVal name As String, ByVal e As EventArgs)
        ' The name must be a protected On method of Control; otherwise GetMethod returns Nothing
        ' and Invoke throws.
        GetType(Control).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frame.ListView, {e})
    End Sub

    ' Right-clicks the list, and reads the items of the menu that shows, or Nothing.
    Private Function RightClickMenu() As String()
        ' Stays Nothing unless the timer's body runs while a menu is open.
        Dim items As String() = Nothing
        ' Mono's menu loop runs no form timer, but it does run what is invoked from another thread.
        Dim reader As New Threading.Timer(
            Sub() frame.BeginInvoke(Sub()
                                        ' This body runs once, 300 ms after the timer is made, on
                                        ' the UI thread through BeginInvoke, while the menu opened
                                        ' by the clicks below is still showing.
                                        Dim menu As ContextMenu = frame.MenuStrip1.ContextMenu
                                        items = menu.MenuItems.Cast(Of MenuItem)().Select(Function(m) m.Text).ToArray()
                                        ' Show returns once the menu's window hides.
                                        CType(GetType(Menu).GetField("Wnd", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(menu), Control).Hide()
                                    End Sub), Nothing, 300, Threading.Timeout.Infinite)
        ' Down, click and up come in the order a real right-click raises them; when no menu opens
        ' they return before 300 ms, and Dispose stops the timer so items stays Nothing.
        Mouse("OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 10, 10, 0))
        Mouse("OnClick", EventArgs.Empty)
        Mouse("OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 10, 10, 0))
        reader.Dispose()
        Return items
    End Function

    <Test>
    Public Sub DoubleClickOnAnOverviewRowOpensThatLog()
        SelectNode("ログ")
        Dim row As Rectangle = frame.ListView.Items(1).Bounds
        ' The point lies 5 px in and at mid-height of row 1, the sent log, so the hit test finds
        ' that row.
        Mouse("OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, row.X + 5, row.Y + row.Height \ 2, 0))
        Application.DoEvents()
        ' The double-click moves the tree selection, and the list and status label follow it.
        Assert.That(frame.TreeView.SelectedNode.Text, [Is].EqualTo("送信"))
        Assert.That(Column(33), [Is].EqualTo({"S1", "S2", "S3"}))
        Assert.That(frame.ToolStripStatusLabel.Text, [Is].EqualTo("ログ件数: 3"))
    End Sub

    <Test>
    Public Sub RightClickOnALogRowShowsItsMenu()
        SelectNode("ログ")
        ' On the overview the right-click opens no menu.
        Assert.That(RightClickMenu(), [Is].Null)
        SelectNode("送信")
        ' The log view's menu lists the viewer, then delete, each with its access key.
        Assert.That(RightClickMenu(), [Is].EqualTo({"ビューア （&V）", "削除 （&D）"}))
    End Sub

    <Test>
    Public Sub ExitClosesTheProgramAndReleasesTheLogs()
        frame.ExitToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Assert.That(frame.Visible, [Is].False)
        Assert.That(Application.OpenForms.Cast(Of Form)().Contains(frame), [Is].False)
        ' After exit each log control reports zero records, showing the logs were released.
        Assert.That(frame.AxSFCSLogQue1.GetRecCount(), [Is].EqualTo(0))
        Assert.That(frame.AxSFCSLogSned1.GetRecCount(), [Is].EqualTo(0))
        Assert.That(frame.AxSFCSLogRecv1.GetRecCount(), [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub StartWithTheServiceDownWarnsAndGoesOn()
        ' Removing the Running file is what makes the start find the service down.
        File.Delete(Path.Combine(server.Root, "Running"))
        ' A second form is needed, since the one from StartProgram started with the service up.
        Dim started As New MainFrame()
        Try
            Dim warning As String = Nothing
            WithDialog(Sub() started.Show(),
                       Sub(d)
                           ' Mono's message box draws its text itself, from this field.
                           warning = CStr(d.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(d))
                           Press(d, "OK")
                       End Sub)
            ' The message need only begin this way, and the start then goes on to load all three
            ' logs as usual.
            Assert.That(warning, Does.StartWith("STARFAX が動作していないので、"))
            Assert.That(started.AxSFCSLogQue1.GetRecCount(), [Is].EqualTo(3))
            Assert.That(started.AxSFCSLogSned1.GetRecCount(), [Is].EqualTo(3))
            Assert.That(started.AxSFCSLogRecv1.GetRecCount(), [Is].EqualTo(2))
        Finally
            started.Close()
            started.Dispose()
        End Try
    End Sub

    <Test>
    Public Sub AboutShowsTheVersion()
        Dim version As String = Nothing
        Dim about As Form = WithDialog(Sub() frame.AboutToolStripMenuItem.PerformClick(),
                                       Sub(d)
                                           ' lblVersion is looked up by name among the dialog's
                                           ' direct controls, and First throws if it is missing.
                                           version = d.Controls.OfType(Of Label)().First(Function(l) l.Name = "lblVersion").Text
                                           d.Close()
                                       End Sub)
        ' The title is read from the returned form after the dialog was closed.
        Assert.That(about.Text, [Is].EqualTo("FAX情報表示のバージョン情報"))
        Assert.That(version, [Is].EqualTo("1.00.2005.003"))
    End Sub
End Class
