' Once the form loads, it shows a multi-select file dialog, writes the outcome to
' crossrds\filename.txt on the executable's drive root, then closes itself. Each chosen file
' becomes a line "path,size", and a cancel writes the single line "Cancel". Load starts the timer,
' and the tick disables it before browsing so the dialog opens once.
Imports System.IO
Imports System.IO.File

Public Class Form1
    Inherits System.Windows.Forms.Form

    <STAThread()> Public Shared Sub Main()
        Application.Run(New Form1)
    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Timer1.Enabled = True
    End Sub
    Sub BrowseForAttachment()

        Dim openfile As OpenFileDialog = New OpenFileDialog()
        openfile.Multiselect = True
        openfile.Title = "Browse for Attachment"
        ' Mid(...,1,3) keeps the first three characters, e.g. "C:\" from "C:\apps\x.exe", giving
        ' the drive root.
        openfile.InitialDirectory = Mid(Application.ExecutablePath, 1, 3)
        openfile.Filter = "All files (*.*)|*.*|All files (*.*)|*.*"
        openfile.RestoreDirectory = True
        openfile.Multiselect = True
        If openfile.ShowDialog() = DialogResult.OK Then
            ' FileMode.Create truncates any earlier file, so only this run's picks remain.
            Dim fs As New FileStream(Mid(Application.ExecutablePath, 1, 3) + "crossrds\" + "filename.txt", FileMode.Create, FileAccess.Write)
            Dim sw As New StreamWriter(fs)

            Dim pickedfile As String
            For Each pickedfile In openfile.FileNames
                sw.WriteLine(pickedfile + "," + CStr(GetFileSize(pickedfile)))
            Next
            sw.Flush()
            sw.Close()
            fs.Close()
        Else
            Dim fs As New FileStream(Mid(Application.ExecutablePath, 1, 3) + "crossrds\" + "filename.txt", FileMode.Create, FileAccess.Write)
            Dim sw As New StreamWriter(fs)
            sw.WriteLine("Cancel")
            sw.Flush()
            sw.Close()
            fs.Close()
        End If
        Me.Close()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        BrowseForAttachment()
    End Sub
    Function GetFileSize(ByVal MyFilePath As String) As Long

        Dim MyFile As FileInfo = New FileInfo(MyFilePath)

        ' The length is in bytes.
        GetFileSize = MyFile.Length()

    End Function

End Class
