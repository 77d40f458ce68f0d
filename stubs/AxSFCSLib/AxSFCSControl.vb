' Stand-in for the fax server's ActiveX controls (AxSFCSLib): the common part of the
' environment and log controls. It is no real server; see README.md.
Imports System.ComponentModel

Namespace AxSFCSLib

    ''' <summary>
    ''' A control that a designer can place, invisible at run time. The server's folder comes from
    ''' the environment variable SFCS_FOLDER, which stands in for the setting that the server's
    ''' setup program writes.
    ''' </summary>
    Public MustInherit Class AxSFCSControl
        Inherits Control
        Implements ISupportInitialize

        ' Sub-folder n (1 to 6): received, sent, unsent, then their delete-command folders.
        Protected Shared ReadOnly SubFolderNames() As String = {"", "Recv", "Send", "Que", "RecvDel", "SendDel", "QueDel"}

        Public Sub New()
            Visible = False
        End Sub

        Public Property OcxState As AxHost.State

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ' The server's folder, or Nothing when it is not set or does not exist.
        Protected Shared Function SfcsFolder() As String
            Dim folder As String = Environment.GetEnvironmentVariable("SFCS_FOLDER")
            If String.IsNullOrEmpty(folder) OrElse Not Directory.Exists(folder) Then Return Nothing
            Return folder
        End Function

        ' The full path of sub-folder n, or Nothing when the server's folder is missing.
        Protected Shared Function SubFolder(ByVal n As Integer) As String
            Dim folder As String = SfcsFolder()
            If folder Is Nothing OrElse n < 1 OrElse n >= SubFolderNames.Length Then Return Nothing
            Return Path.Combine(folder, SubFolderNames(n))
        End Function
    End Class
End Namespace
