''' <summary>
''' Fills the about box's labels when it loads: the window title, the version, a build month and a
''' disclaimer text. Clicking close re-enables frmMain and disposes this form.
''' </summary>
Public Class frmAbout
    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim fs As IO.FileInfo, s As String = ""

        Me.Text = "ABOUT: " & System.Windows.Forms.Application.ProductName
        lblCopyrightV.Text = "jdoe (2007) "

        Try
            ' CurrentVersion throws when the program was not installed through ClickOnce
            ' deployment, so the catch falls back to the assembly's product version.
            lblVersionV.Text = My.Application.Deployment.CurrentVersion.ToString
        Catch ex As Exception
            lblVersionV.Text = System.Windows.Forms.Application.ProductVersion
        End Try

        ' The build label comes from the executable file's last write time, shown as a short month
        ' name and a four-digit year.
        fs = My.Computer.FileSystem.GetFileInfo(System.Windows.Forms.Application.ExecutablePath)
        lblBuildV.Text = Format(fs.LastWriteTime, "MMM yyyy")

        s = s & "DISCLAIMER:" & vbCrLf & vbCrLf
        s = s & "This application allows modification of ini and picture files of your Pirelli mobile." & vbCrLf
        s = s & "Application using without any warranty and at own risk! Therefore be carefully with your changes and when "
        s = s & "you use your modified firmware." & vbCrLf
        s = s & vbCrLf
        s = s & "Written with Microsoft Visual Basic 2005 Express Edition." & vbCrLf
        s = s & "Required Mircosoft .net Framework (Version: 2.0.50727 or higher)." & vbCrLf
        s = s & "Copyright of above products by Microsoft Corporation." & vbCrLf

        lblDisclaimer.Text = s
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' frmMain is enabled again before this form is disposed, so the main window can take input
        ' once the about box closes.
        frmMain.Enabled = True

        Me.Dispose()
    End Sub
    Private Sub grpAbout_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grpAbout.Enter

    End Sub
End Class
