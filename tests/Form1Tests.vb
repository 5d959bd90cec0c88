''' <summary>
''' The saver form in this process: its start, its moves and its pause key.
''' </summary>
Public Class Form1Tests

    ''' <summary>Form1 with a key press, raised as the keyboard raises it.</summary>
    Class KeyedForm1
        Inherits Form1

        Sub Press(ByVal key As Keys)
            OnKeyDown(New KeyEventArgs(key))
        End Sub
    End Class

    <Fact>
    Sub ShownSaverPutsLogoInsideWithADirectionAndIsTopmost()
        Using fr As New Form1
            fr.Show()
            Assert.InRange(fr.PictureBox1.Top, 0, fr.Height - 1)
            Assert.InRange(fr.PictureBox1.Left, 0, fr.Width - 1)
            Assert.InRange(CInt(fr.PictureBox1.Tag), 1, 4)
            Assert.True(fr.TopMost)
        End Using
        ' Sends the window's removal to the X server, so that no window of this title is left for
        ' the tests that look for the started program's.
        Application.DoEvents()
    End Sub

    <Fact>
    Sub MovesStepsTenAndFlipsAtEachEdgeWithTheHorizontalCheckLast()
        Using fr As New Form1
            Dim logo = fr.PictureBox1
            Dim stepFrom = Sub(ByVal tag As Integer, ByVal top As Integer, ByVal left As Integer)
                               logo.Tag = tag
                               logo.Top = top
                               logo.Left = left
                               fr.moves(logo)
                           End Sub
            stepFrom(4, 100, 100)
            Assert.Equal(New Point(110, 110), logo.Location)
            Assert.Equal(4, logo.Tag)
            stepFrom(1, 12, 100)
            Assert.Equal(3, logo.Tag)
            stepFrom(3, 100, 12)
            Assert.Equal(4, logo.Tag)
            stepFrom(2, 100, fr.Width - logo.Width - 5)
            Assert.Equal(1, logo.Tag)
            stepFrom(4, fr.Height - logo.Height - 5, 100)
            Assert.Equal(2, logo.Tag)
            ' Top-left corner: the top edge turns up-left to down-left, then the left edge decides.
            stepFrom(1, 12, 12)
            Assert.Equal(2, logo.Tag)
        End Using
    End Sub

    <Fact>
    Sub SpacePausesAndSpaceAgainResumes()
        Using fr As New KeyedForm1
            fr.Press(Keys.Space)
            Assert.False(fr.Timer1.Enabled)
            fr.Press(Keys.Space)
            Assert.True(fr.Timer1.Enabled)
        End Using
    End Sub

End Class
