' Starts the built launcher with mono as a user does, answers its prompt with xdotool, and reads
' what the Java stand-in printed: Java inherits the launcher's standard output.
Public Class LauncherTests
    Implements IDisposable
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
        Dim found As String
        Do
            Assert.True(DateTime.Now < deadline, "no window " & name)
            Thread.Sleep(250)
            found = Xdotool("search --name " & name)
        Loop While found = "" OrElse found = other
        Thread.Sleep(1000)
        Return found
    End Function

    Private launcher As Process

    ' Ends a launcher that a failed test left waiting, so that its windows don't meet the next test.
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not launcher.HasExited Then launcher.Kill()
    End Sub

    Private Sub Launch(answer As String, Optional args As String = "", Optional path As String = Nothing)
        Dim info As New ProcessStartInfo("mono", "TKCAM2.exe " & args) With {.WorkingDirectory = Folder, .RedirectStandardOutput = True}
        If path IsNot Nothing Then info.Environment("PATH") = path
        launcher = Process.Start(info)
        WaitForWindow("1024MB")
        Xdotool("type " & answer)
        Xdotool("key Return")
    End Sub

    ' What the launcher and the Java it started printed, once both have ended.
    Private Function Output() As String
        Dim text = launcher.StandardOutput.ReadToEndAsync()
        Assert.True(text.Wait(60000), "the launcher did not end")
        Return text.Result.Trim()
    End Function

    <Fact>
    Public Sub StartsJavaWithTheChosenHeap()
        Launch("1")
        Assert.Equal("jvm [-Xmn256m, -Xmx512m] args []", Output())
    End Sub

    <Fact>
    Public Sub AnyOtherNumberLeavesTheHeapToJava()
        Launch("7")
        Assert.Equal("jvm [] args []", Output())
    End Sub

    <Fact>
    Public Sub PassesTheFileOpenedWithItAndItsFolder()
        Launch("0", "part.nc")
        Assert.Equal("jvm [-Xmn512m, -Xmx1024m] args [part.nc, " & Folder & "]", Output())
    End Sub

    <Fact>
    Public Sub WithoutJavaShowsTwoMessagesAndEnds()
        Launch("1", path:="/nonexistent")
        Dim box = WaitForWindow("^TKCAM2$")
        Xdotool("key Return")
        WaitForWindow("^TKCAM2$", box)
        Xdotool("key Return")
        Assert.Equal("", Output())
    End Sub
End Class
