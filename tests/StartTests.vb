''' <summary>Starting behind the disclaimer, the About window and ending.</summary>
Module StartTests

    Public Sub DisclaimerOkOpensConfigurationScreen()
        ' The OK answer is queued before Show because the disclaimer appears while the window
        ' opens; an unanswered dialog fails the test in the runner.
        Answer(Press("OK"))
        frmMain.Show()
        Application.DoEvents()

        Check(Messages(0).Contains("To accept these conditions"), "the disclaimer came first")
        Check(frmMain.Visible, "main window shown")
        Check(frmMain.tstrMain.Bottom <= frmMain.tstrCMain.TopToolStripPanel.Height, "toolbar shown below the menu")
        Check(frmMain.btnCat1.Checked And Not frmMain.btnCat2.Checked, "Configuration selected")
        Check(frmConfig.Visible And frmMain.tblMain.Controls.Contains(frmConfig), "Configuration screen shown in the main window")
        Dim strMenus As String = ""
        For Each mnuItem As ToolStripItem In frmMain.mnuMain.Items
            strMenus &= mnuItem.Text & "|"
        Next
        ' Each menu text is followed by "|", so the expected string ends with one too.
        Same("&File|Firmware|Configuration options|Image options|?|", strMenus, "menus")
    End Sub

    ''' <summary>The runner started again as the program: Cancel at the disclaimer, and File > End.</summary>
    Public Sub CancelAndEndStopTheProgram()
        For Each strMode As String In {"cancel", "end"}
            ' The runner's own executable is restarted under mono with a mode argument, so its
            ' Main hands that argument to RunProgram.
            Dim proRun As Process = Process.Start(New ProcessStartInfo("mono", """" & Application.ExecutablePath & """ " & strMode) With {.UseShellExecute = False})
            ' WaitForExit returns False if the program is still running after 60000 ms, or 60
            ' seconds.
            Check(proRun.WaitForExit(60000), strMode & " did not end the program")
            ' A normal return from RunProgram gives exit code 3, so 0 can only come from the
            ' program ending the process itself.
            Same(0, proRun.ExitCode, strMode & " exit code")
        Next
    End Sub

    ''' <summary>Starts the program as My.Application does and ends it by Cancel or File > End.</summary>
    Public Function RunProgram(ByVal strMode As String) As Integer
        If strMode = "cancel" Then
            Answer(Press("Cancel"))
        Else
            Answer(Press("OK"))
            ' File > End is clicked as soon as the main window is first shown.
            AddHandler frmMain.Shown, Sub() frmMain.mnuEnd.PerformClick()
        End If
        My.Application.Run(New String() {})
        Return 3
    End Function

    Public Sub AboutShowsVersionAndGivesTheMainWindowBack()
        frmMain.mnuAbout.PerformClick()
        Check(frmAbout.Visible And Not frmMain.Enabled, "About shown over a disabled main window")
        Same(Application.ProductVersion, frmAbout.lblVersionV.Text, "version")
        ' The expected text is the executable's last write time as a three-letter month and
        ' four-digit year.
        Same(Format(IO.File.GetLastWriteTime(Application.ExecutablePath), "MMM yyyy"), frmAbout.lblBuildV.Text, "build month")
        Check(frmAbout.lblDisclaimer.Text.StartsWith("DISCLAIMER:"), "disclaimer")
        frmAbout.btnClose.PerformClick()
        Check(frmMain.Enabled, "main window enabled again")
    End Sub

End Module
