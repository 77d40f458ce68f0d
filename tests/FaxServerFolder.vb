' A temporary fax-server folder for one test: the six sub-folders, the running marker and the
' logs that the test writes, with SFCS_FOLDER pointed at it.
Friend NotInheritable Class FaxServerFolder
    Implements IDisposable

    Public ReadOnly Root As String

    Public Sub New()
        Root = Path.Combine(Path.GetTempPath(), "monlog-" & Guid.NewGuid().ToString("N"))
        For Each name As String In {"Recv", "Send", "Que", "RecvDel", "SendDel", "QueDel"}
            Directory.CreateDirectory(Path.Combine(Root, name))
        Next
        File.WriteAllText(Path.Combine(Root, "Running"), "")
        Environment.SetEnvironmentVariable("SFCS_FOLDER", Root)
    End Sub

    ' A record line from "field=value" pairs; the fields not named are empty.
    Public Shared Function Record(ParamArray fields() As String) As String
        Dim values(35) As String
        For Each pair As String In fields
            Dim n As Integer = CInt(pair.Substring(0, pair.IndexOf("="c)))
            If n > values.GetUpperBound(0) Then ReDim Preserve values(n)
            values(n) = pair.Substring(pair.IndexOf("="c) + 1)
        Next
        Return String.Join(ControlChars.Tab, values.Select(Function(v) If(v, "")))
    End Function

    Public Sub WriteLog(ByVal folder As String, ParamArray records() As String)
        File.WriteAllLines(Path.Combine(Root, folder, "Log.txt"), records)
    End Sub

    ' The delete-command files of a delete-command folder, each as its lines.
    Public Function DeleteCommands(ByVal folder As String) As String()()
        Return Directory.GetFiles(Path.Combine(Root, folder)).Select(Function(f) File.ReadAllLines(f)).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("SFCS_FOLDER", Nothing)
        Directory.Delete(Root, True)
    End Sub
End Class
