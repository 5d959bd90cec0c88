''' <summary>
''' Preview form. Main sizes it to the host window and embeds it as a child.
''' </summary>
Public Class Form2

    Public Sub New()
        MyBase.New()

        '    この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '    InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

End Class
