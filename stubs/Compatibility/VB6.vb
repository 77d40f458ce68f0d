' Stand-in for the members of the VB6 compatibility library (Microsoft.VisualBasic.Compatibility)
' that frmMain, an earlier version's main window, calls; that library is not on Mono. Twips are
' taken at 15 to a pixel. See README.md.
Namespace Microsoft.VisualBasic.Compatibility

    Public Module VB6

        ' Also the scale of the list-view stand-in's twips (AxComctlLib.AxListView).
        Friend Const TwipsPerPixel As Integer = 15

        Public Enum MouseButtonConstants
            LeftButton = 1
            RightButton = 2
            MiddleButton = 4
        End Enum

        Public Function TwipsToPixelsX(ByVal x As Double) As Double
            Return x / TwipsPerPixel
        End Function

        Public Function TwipsToPixelsY(ByVal y As Double) As Double
            Return y / TwipsPerPixel
        End Function

        Public Function PixelsToTwipsX(ByVal x As Double) As Double
            Return x * TwipsPerPixel
        End Function

        Public Function PixelsToTwipsY(ByVal y As Double) As Double
            Return y * TwipsPerPixel
        End Function

        Public Function TwipsPerPixelX() As Single
            Return TwipsPerPixel
        End Function

        Public Function TwipsPerPixelY() As Single
            Return TwipsPerPixel
        End Function

        ' Shows a form; modal 1 waits until it closes.
        Public Sub ShowForm(ByVal form As Form, Optional ByVal modal As Integer = 0, Optional ByVal owner As Form = Nothing)
            If modal = 1 Then
                form.ShowDialog(owner)
            Else
                form.Show(owner)
            End If
        End Sub
    End Module
End Namespace
