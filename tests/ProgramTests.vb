<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The built program, started from its output folder as the README starts it, on the X display
''' in DISPLAY, driven with xdotool.
''' </summary>
Public Class ProgramTests
    Implements IDisposable

    Shared ReadOnly Folder As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../src/bin/Debug/net48"))

    Shared Function Start(ByVal file As String, ByVal arguments As String) As Process
        Return Process.Start(New ProcessStartInfo(Path.Combine(Folder, file), arguments) With {.WorkingDirectory = Folder, .UseShellExecute = False})
    End Function

    ''' <summary>Runs a tool and returns what it printed.</summary>
    Shared Function Run(ByVal tool As String, ByVal arguments As String) As String
        Dim p = Process.Start(New ProcessStartInfo(tool, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim output = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return output
    End Function

    Shared Sub WaitForWindow(ByVal name As String)
        Run("timeout", "30 xdotool search --sync --onlyvisible --name ^" & name & "$")
    End Sub

    ''' <summary>
    ''' Ends what the test started and waits until no instance is left, not even one not yet
    ''' reaped, so that the next test's start is not a second instance.
    ''' </summary>
    Sub Dispose() Implements IDisposable.Dispose
        Run("pkill", "-f ScreenASroma03.exe")
        Run("timeout", "10 sh -c ""while pgrep -x ScreenASroma03; do sleep 0.2; done""")
    End Sub

    <Theory>
    <InlineData("/s", "key Escape")>
    <InlineData("", "mousemove_relative 20 20")>
    Sub SaverStaysWhileThePointerRestsAndEndsOnEscapeOrAMove(ByVal switch As String, ByVal input As String)
        Run("xdotool", "mousemove 300 300")
        Dim saver = Start("ScreenASroma03", "ScreenASroma03.exe " & switch)
        WaitForWindow("ASroma03")
        Assert.False(saver.WaitForExit(1500))
        Run("xdotool", input)
        Assert.True(saver.WaitForExit(10000))
        Assert.Equal(0, saver.ExitCode)
    End Sub

    <Fact>
    Sub PreviewBecomesAChildOfTheHostWindow()
        Start("preview-host", "./ScreenASroma03 ScreenASroma03.exe /p")
        WaitForWindow("Form2")
        Dim host = Array.Find(Run("xwininfo", "-root -children").Split(ControlChars.Lf), Function(l) l.Contains("152x112+10+20"))
        Assert.Contains("""Form2""", Run("xwininfo", "-children -id " & host.Trim().Split(" "c)(0)))
    End Sub

    <Fact>
    Sub SettingsShowsItsBoxAndEndsOnOK()
        Dim settings = Start("ScreenASroma03", "ScreenASroma03.exe /c")
        Run("timeout", "30 xdotool search --sync --onlyvisible --name ^OK$ mousemove --window %1 10 10 click 1")
        Assert.True(settings.WaitForExit(10000))
        Assert.Equal(0, settings.ExitCode)
    End Sub

    <Fact>
    Sub SecondStartEndsAtOnceAndLeavesTheFirstRunning()
        Dim first = Start("ScreenASroma03", "ScreenASroma03.exe /s")
        WaitForWindow("ASroma03")
        Dim second = Start("ScreenASroma03", "ScreenASroma03.exe /s")
        Assert.True(second.WaitForExit(10000))
        Assert.Equal(0, second.ExitCode)
        Assert.False(first.HasExited)
    End Sub

End Class
