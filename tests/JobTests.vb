Imports System.IO
Imports Xunit

' Each test starts the built /c/Apps/FilePath.exe under mono, as its caller does, and answers
' the real "Browse for Attachment" dialog with xdotool on the display that tests/run.sh opens.
Public Class JobTests
    Const Result As String = "/c/crossrds/filename.txt"

    Private Shared Function Xdotool(ParamArray args() As String) As String
        Using tool = Process.Start(New ProcessStartInfo("xdotool", args) With {.RedirectStandardOutput = True})
            Dim output = tool.StandardOutput.ReadToEndAsync()
            If Not tool.WaitForExit(30000) Then tool.Kill()
            Assert.Equal(0, tool.ExitCode)
            Return output.Result.Trim()
        End Using
    End Function

    ' Leaves an older, longer result behind first: the program must replace it, not add to it.
    Private Shared Function Answer(ParamArray keys()() As String) As String
        File.WriteAllText(Result, "old line" & vbLf & "another old line" & vbLf)
        Dim start As New ProcessStartInfo("mono", "/c/Apps/FilePath.exe")
        start.Environment("MONO_IOMAP") = "all"
        Using app = Process.Start(start)
            Try
                Dim window = Xdotool("search", "--sync", "--limit", "1", "--name", "Browse for Attachment")
                Xdotool("windowfocus", "--sync", window)
                For Each key In keys
                    Xdotool(key)
                Next
                Assert.True(app.WaitForExit(30000), "FilePath did not exit")
            Finally
                If Not app.HasExited Then app.Kill()
            End Try
        End Using
        Return File.ReadAllText(Result)
    End Function

    Private Shared Function Picked(name As String, size As Integer) As String
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), name)
        File.WriteAllBytes(path, New Byte(size - 1) {})
        Return path
    End Function

    <Fact>
    Sub StartOpensTheDialogAtTheDriveRoot()
        ' A bare name is looked up in the dialog's own folder, /c/ for /c/Apps/FilePath.exe.
        Dim written = Answer({"type", "Apps/FilePath.exe"}, {"key", "Return"})
        Assert.Equal("/c/Apps/FilePath.exe," & New FileInfo("/c/Apps/FilePath.exe").Length & vbLf, written)
    End Sub

    <Fact>
    Sub OpenWritesPathAndSizeOfEachPickedFile()
        Dim first = Picked("filepath-a.txt", 3), second = Picked("filepath-b.bin", 1234)
        Dim written = Answer({"type", """" & first & """ """ & second & """"}, {"key", "Return"})
        Assert.Equal(first & ",3" & vbLf & second & ",1234" & vbLf, written)
    End Sub

    <Fact>
    Sub CancelWritesCancel()
        Assert.Equal("Cancel" & vbLf, Answer({"key", "Escape"}))
    End Sub
End Class
