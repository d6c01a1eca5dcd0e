' Starts the built launcher with mono as a user does, answers its prompt with xdotool, and reads
' what the Java stand-in printed: Java inherits the launcher's standard output.
Public Class LauncherTests
    Private Shared ReadOnly Folder As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../../src/bin/Debug/net48/"))

    Private Shared Function Xdotool(args As String) As String
        Using p = Process.Start(New ProcessStartInfo("xdotool", args) With {.RedirectStandardOutput = True, .RedirectStandardError = True})
            Dim output = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output.Trim()
        End Using
    End Function

    ' Waits for a window whose name matches and which is not the one given, then gives it a second.
    Private Shared Function WaitForWindow(name As String, Optional other As String = "") As String
        Dim deadline = DateTime.Now.AddSeconds(60)
        Dim found = Xdotool("search --name " & name)
        Do While found = "" OrElse found = other
            Assert.True(DateTime.Now < deadline, "no window " & name)
            Thread.Sleep(250)
            found = Xdotool("search --name " & name)
        Loop
        Thread.Sleep(1000)
        Return found
    End Function

    Private Shared Function Launch(answer As String, Optional args As String = "", Optional path As String = Nothing) As Process
        Dim info As New ProcessStartInfo("mono", "TKCAM2.exe " & args) With {.WorkingDirectory = Folder, .RedirectStandardOutput = True}
        If path IsNot Nothing Then info.Environment("PATH") = path
        Dim launcher = Process.Start(info)
        WaitForWindow("1024MB")
        Xdotool("type " & answer)
        Xdotool("key Return")
        Return launcher
    End Function

    <Fact>
    Public Sub StartsJavaWithTheChosenHeap()
        Assert.Equal("jvm [-Xmn256m, -Xmx512m] args []", Launch("1").StandardOutput.ReadToEnd().Trim())
    End Sub

    <Fact>
    Public Sub AnyOtherNumberLeavesTheHeapToJava()
        Assert.Equal("jvm [] args []", Launch("7").StandardOutput.ReadToEnd().Trim())
    End Sub

    <Fact>
    Public Sub WithoutJavaShowsTwoMessagesAndEnds()
        Dim launcher = Launch("1", path:="/nonexistent")
        Dim box = WaitForWindow("^TKCAM2$")
        Xdotool("key Return")
        WaitForWindow("^TKCAM2$", box)
        Xdotool("key Return")
        Assert.True(launcher.WaitForExit(30000))
        Assert.Equal("", launcher.StandardOutput.ReadToEnd())
    End Sub
End Class
