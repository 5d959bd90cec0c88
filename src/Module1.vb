''' <summary>
''' Chooses a mode from the command line. "/p" embeds Form2 in the window whose handle is the second
''' argument, "/c" shows a message, and "/s" or no argument runs Form1. The program exits at once if
''' another process with the same name is running, and both forms load the same image from the
''' application folder.
''' </summary>
Module Module1
    Declare Function GetWindowRect Lib "user32" Alias "GetWindowRect" (ByVal hWnd As Integer, ByRef lpRect As TRect) As Integer
    ''' <summary>
    ''' Matches the layout of the Win32 RECT that GetWindowRect fills.
    ''' </summary>
    Structure TRect
        Dim Left As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim Bottom As Integer
    End Structure

    Declare Function SetParent Lib "user32" (ByVal hWndChild As Integer, ByVal hWndNewParent As Integer) As Integer
    Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (ByVal hWnd As Integer, ByVal nIndex As Integer) As Integer
    Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal hWnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer

    Private Const GWL_STYLE As Short = -16
    Private Const WS_CHILD As Integer = &H40000000

    <STAThread()> _
    Public Sub main()
        Dim switch As String

        Dim appName As String = System.Diagnostics.Process. _
       GetCurrentProcess.ProcessName
        Dim Procs() As System.Diagnostics.Process = _
           System.Diagnostics.Process.GetProcessesByName(appName)
        ' The list includes this process, so an upper bound above 0 means another copy is already
        ' running.
        If UBound(Procs) > 0 Then
            Exit Sub
        End If

        Dim args() As String
        args = System.Environment.GetCommandLineArgs
        If UBound(args) > 0 Then
            ' Only the first two characters are compared, in lowercase, so "/S" also matches; an
            ' unrecognised switch falls through and the program ends.
            switch = LCase(Microsoft.VisualBasic.Left(args(1), 2))
        Else
            switch = "/s"
        End If

        Select Case switch
            Case "/p"
                Dim fr As New Form2
                Dim hWnd As Integer = Microsoft.VisualBasic.Val(args(2))
                Dim lpRect As TRect
                GetWindowRect(hWnd, lpRect)
                With fr
                    .Left = 0
                    .Top = 0
                    ' Size comes from the host rectangle; for example, Left 10 and Right 162 give
                    ' a Width of 152.
                    .Width = lpRect.Right - lpRect.Left
                    .Height = lpRect.Bottom - lpRect.Top
                    .PictureBox1.Top = 0
                    .PictureBox1.Left = 0
                    .PictureBox1.Image = Image.FromFile(IO.Path.Combine(Application.StartupPath, "roma_logo02.gif"))
                End With

                Dim tmpStyle As Integer = GetWindowLong(fr.Handle.ToInt32, GWL_STYLE)
                ' Adding WS_CHILD before SetParent makes the form a child of the preview window,
                ' so it draws inside that window.
                SetWindowLong(fr.Handle.ToInt32, GWL_STYLE, (tmpStyle Or WS_CHILD))
                SetParent(fr.Handle.ToInt32, hWnd)
                Application.Run(fr)
            Case "/c"
                MsgBox("設定は特にありません", MsgBoxStyle.OkOnly)
            Case "/s"
                Dim fr As New Form1
                fr.PictureBox1.Image = Image.FromFile(IO.Path.Combine(Application.StartupPath, "roma_logo02.gif"))
                Application.Run(fr)
        End Select
    End Sub

End Module
