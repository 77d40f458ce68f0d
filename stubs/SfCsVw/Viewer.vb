' Stand-in for the fax server's viewer program, SfCsVw.exe: "SfCsVw.exe /T<title> <file>" opens a
' window titled <title> that shows the file's image, or the file's path when it is no image it
' can load. A relative file is taken from the server's folder, where the viewer lives.
Module Viewer

    Sub Main(ByVal args() As String)
        Dim title As String = ""
        Dim file As String = ""
        For Each arg As String In args
            If arg.StartsWith("/T") Then title = arg.Substring(2) Else file = arg
        Next
        Dim local As String = file.Replace("\"c, Path.DirectorySeparatorChar)
        Dim home As String = Reflection.Assembly.GetEntryAssembly().Location.Replace("\"c, Path.DirectorySeparatorChar)
        If Not Path.IsPathRooted(local) Then local = Path.Combine(Path.GetDirectoryName(home), local)

        Dim window As New Form With {.Text = title, .ClientSize = New Size(480, 360)}
        Try
            window.Controls.Add(New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom, .Image = Image.FromFile(local)})
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is OutOfMemoryException OrElse TypeOf ex Is ArgumentException
            window.Controls.Add(New Label With {.Dock = DockStyle.Fill, .Text = file})
        End Try
        Application.Run(window)
    End Sub
End Module
