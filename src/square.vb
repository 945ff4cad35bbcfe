''' <summary>
''' A board square whose click, unless it is an original clue, records its position and moves picker
''' squares 0 to 9 around it.
''' </summary>
Public Class square
    Public WithEvents pic As PictureBox
    Public val As Integer
    Public original As Boolean

    Public current As Integer
    Public answer As Integer
    Public x As Int64
    Public y As Int64
    Private Sub pic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pic.Click
        If Not original Then
            DISPLAYMINIS = True
            XCLICKED = x
            YCLICKED = y
            Dim xx As Integer, cx As Int64, cy As Int64
            ' The anchor is the vertical center of minis(6) and half a gap left of minis(3), and
            ' each mini then shifts by the square's center minus the anchor.
            cy = minis(6).Minipic.Top + minis(6).Minipic.Height / 2
            cx = minis(3).Minipic.Left - (gapee / 2)


            DISPLAYMINIS = False

            For xx = 0 To 9
                minis(xx).Minipic.Visible = True
                minis(xx).Minipic.Left = minis(xx).Minipic.Left - (cx) + pic.Left + pic.Width / 2
                minis(xx).Minipic.Top = minis(xx).Minipic.Top - (cy) + pic.Top + pic.Height / 2
            Next
            shitHappened = True


        End If
    End Sub
End Class
