' Stand-in for the fax server's environment ActiveX control (AxSFCSLib.AxSFCSEnv): it reads the
' server's folder and its sub-folders from disk. See README.md.
Namespace AxSFCSLib

    Public Class AxSFCSEnv
        Inherits AxSFCSControl

        ' The file whose presence stands for a running fax service.
        Public Const RunningMarker As String = "Running"

        Public Function CheckInstall() As Integer
            Return If(SfcsFolder() Is Nothing, 1, 0)
        End Function

        Public Function CheckSubFolder(ByVal n As Integer) As Integer
            Dim folder As String = SubFolder(n)
            Return If(folder IsNot Nothing AndAlso Directory.Exists(folder), 0, 1)
        End Function

        ' 1 while the service runs, else 0.
        Public Function CheckServiceStatus() As Integer
            Dim folder As String = SfcsFolder()
            Return If(folder IsNot Nothing AndAlso File.Exists(Path.Combine(folder, RunningMarker)), 1, 0)
        End Function

        Public Function GetSfcsFolder(ByRef folderPath As String) As Integer
            Dim folder As String = SfcsFolder()
            If folder Is Nothing Then Return 1
            folderPath = folder
            Return 0
        End Function
    End Class
End Namespace
