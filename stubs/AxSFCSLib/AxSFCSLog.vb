' Stand-in for the fax server's log ActiveX controls (AxSFCSLib.AxSFCSLogQue, AxSFCSLogSned and
' AxSFCSLogRecv). Each log is one text file, Log.txt, in its sub-folder: a record a line, fields
' split by tabs. A delete asks the server by writing a delete-command file; nothing here deletes
' records. See README.md.
Namespace AxSFCSLib

    Public MustInherit Class AxSFCSLog
        Inherits AxSFCSControl

        Public Const LogFileName As String = "Log.txt"
        ' Fields 0 to 35 are the record's items; an unsent record may carry one more.
        Protected Const ItemCount As Integer = 36

        Private ReadOnly logFolder As Integer
        Private ReadOnly deleteFolder As Integer
        Private records As New List(Of String())
        Private ReadOnly deleteIds As New List(Of String)

        Protected Sub New(ByVal logFolder As Integer, ByVal deleteFolder As Integer)
            Me.logFolder = logFolder
            Me.deleteFolder = deleteFolder
        End Sub

        Public Function Load(ByVal mode As Integer) As Integer
            records.Clear()
            Dim folder As String = SubFolder(logFolder)
            If folder Is Nothing Then Return 1
            Dim logFile As String = Path.Combine(folder, LogFileName)
            If Not File.Exists(logFile) Then Return 0
            For Each line As String In File.ReadAllLines(logFile)
                If line.Length > 0 Then records.Add(line.Split(ControlChars.Tab))
            Next
            Return 0
        End Function

        Public Function Reload(ByVal mode As Integer) As Integer
            Return Load(mode)
        End Function

        Public Sub Release()
            records.Clear()
        End Sub

        Public Function GetRecCount() As Integer
            Return records.Count
        End Function

        Public Function GetRecItemString(ByVal rec As Integer, ByVal field As Integer, ByRef value As String) As Integer
            If field >= ItemCount Then Return 1
            Return GetField(rec, field, value)
        End Function

        Protected Function GetField(ByVal rec As Integer, ByVal field As Integer, ByRef value As String) As Integer
            If rec < 0 OrElse rec >= records.Count OrElse field < 0 OrElse field >= records(rec).Length Then Return 1
            value = records(rec)(field)
            Return 0
        End Function

        Public Sub ResetDelInfo()
            deleteIds.Clear()
        End Sub

        Public Sub AddDelInfo(ByVal jobId As String)
            deleteIds.Add(jobId)
        End Sub

        ' Writes one delete-command file, a job ID a line, into the log's delete-command folder.
        Public Function MakeDelMission() As Integer
            Dim folder As String = SubFolder(deleteFolder)
            If folder Is Nothing OrElse Not Directory.Exists(folder) Then Return 1
            File.WriteAllLines(Path.Combine(folder, Now.ToString("yyyyMMddHHmmssfff") & ".del"), deleteIds.ToArray())
            Return 0
        End Function
    End Class

    Public Class AxSFCSLogQue
        Inherits AxSFCSLog

        Public Sub New()
            MyBase.New(3, 6)
        End Sub

        ' The unsent record's communication status, the field after its items.
        Public Function GetRecComStatus(ByVal rec As Integer, ByRef status As Integer) As Integer
            Dim text As String = Nothing
            Dim value As Integer
            If GetField(rec, ItemCount, text) <> 0 OrElse Not Integer.TryParse(text, value) Then Return 1
            status = value
            Return 0
        End Function
    End Class

    Public Class AxSFCSLogSned
        Inherits AxSFCSLog

        Public Sub New()
            MyBase.New(2, 5)
        End Sub
    End Class

    Public Class AxSFCSLogRecv
        Inherits AxSFCSLog

        Public Sub New()
            MyBase.New(1, 4)
        End Sub
    End Class
End Namespace
