' Moves a picture box diagonally around the form on each timer tick and bounces it off the edges.
' The program closes on a click, on Escape or when the mouse moves. Load places the box at a
' random spot and stores a random direction in its Tag, the timer then drives moves, and Space
' pauses or resumes the timer.
Imports System.Drawing.Drawing2D

Public Class Form1

    Public Sub New()
        MyBase.New()

        '    この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '    InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' Captured in screen coordinates when the form is constructed, so MouseMove events raised
    ''' while the pointer has not moved do not end the program.
    ''' </summary>
    Dim initialpoint As Point = MousePosition

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Randomize()
        PictureBox1.Top = Int(Me.Height * Rnd())
        PictureBox1.Left = Int(Me.Width * Rnd())
        ' Tag holds the direction: 1 up-left, 2 up-right, 3 down-left, 4 down-right; Int(4 *
        ' Rnd()) yields 0 to 3, so this gives 1 to 4.
        PictureBox1.Tag = Int(4 * Rnd()) + 1
        Cursor.Hide()
        Me.TopMost = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        moves(PictureBox1)
        AppActivate("ASroma03")
    End Sub

    ''' <summary>
    ''' Each tick moves the box 10 pixels on both axes and switches direction at whichever edge it
    ''' passes. For example, in case 1 with Top 12, Top becomes 2, which is below 5, so Tag becomes
    ''' 3 and the box heads down-left on the next tick.
    ''' </summary>
    Sub moves(ByVal mono As Object)
        Select Case mono.tag
            Case 1
                mono.top = mono.top - 10
                If mono.top < 5 Then
                    mono.tag = 3
                End If
                mono.left = mono.left - 10
                If mono.left < 5 Then
                    mono.tag = 2
                End If
            Case 2
                mono.top = mono.top - 10
                If mono.top < 5 Then
                    mono.tag = 4
                End If
                mono.left = mono.left + 10
                If mono.left > Me.Width - mono.width Then
                    mono.tag = 1
                End If
            Case 3
                mono.top = mono.top + 10
                If mono.top > Me.Height - mono.height Then
                    mono.tag = 1
                End If
                mono.left = mono.left - 10
                If mono.left < 5 Then
                    mono.tag = 4
                End If
            Case 4
                mono.top = mono.top + 10
                If mono.top > Me.Height - mono.height Then
                    mono.tag = 2
                End If
                mono.left = mono.left + 10
                If mono.left > Me.Width - mono.width Then
                    mono.tag = 3
                End If
        End Select
    End Sub

    Private Sub Form1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        Application.Exit()
    End Sub

    Private Sub Form1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Space
                Timer1.Enabled = Not Timer1.Enabled
            Case Keys.Escape
                Application.Exit()
        End Select
    End Sub

    Private Sub Form1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If Not MousePosition.Equals(initialpoint) Then
            Application.Exit()
        End If
    End Sub
End Class
