''' <summary>
''' Main window that drives a round trip through an external command-line tool. It decodes a chosen
''' .img file into bin and data folders under the startup path, lets the user edit configuration and
''' images in child forms, then encodes copies of those folders back into a new .img. Each tool run
''' starts a Process and loops on DoEvents, stepping the progress bar until the process exits. State
''' is shared through globals: gstrTC300 holds the tool path and gates most menus, gstrPath holds
''' the firmware folder, and gstrFile holds the last loaded or saved profile or theme that encodeIMG
''' may apply. Paths and the image format persist in My.Settings, which is saved right after each
''' change.
''' </summary>
Public Class frmMain

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strMSG As String
        Dim intBack As MsgBoxResult

        ' The output folder has to exist before configuration files are written there and before
        ' encodeIMG lists its *.ini files, because GetFiles throws on a missing folder.
        If Not My.Computer.FileSystem.DirectoryExists(Application.StartupPath & "\output") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\output")
        End If


        strMSG = "This application allows modification of configuration and image files to your Pirelli mobile." & vbNewLine & vbNewLine
        strMSG &= "Using of this application without any warranty and at own risk!" & vbNewLine
        strMSG &= "Therefore be carefully with your changes!" & vbNewLine & vbNewLine
        strMSG &= "To accept these conditions, press ""OK""."

        ' DefaultButton2 makes Cancel the default, so pressing Enter without choosing OK ends the
        ' application.
        intBack = MsgBox(strMSG, MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Note:")

        ' End stops the whole process at once, before any global or menu state below is set.
        If intBack = MsgBoxResult.Cancel Then
            End
        End If

        gstrPath = Application.StartupPath

        ' With no automatic image folder saved, the format submenu is disabled and BMP is shown as
        ' checked. Otherwise the stored format string picks the checked item, and an unknown value
        ' leaves none checked.
        If Not Len(My.Settings.ImagePath) > 0 Then
            mnuImageAs.Enabled = False
            mnuAsBMP.Checked = True
            mnuAsPNG.Enabled = False
            mnuAsBMP.Enabled = False
            mnuAsJPG.Enabled = False
        Else
            mnuImageAs.Enabled = True
            Select Case My.Settings.ImageFormat
                Case "png"
                    mnuAsPNG.Checked = True
                Case "jpg"
                    mnuAsJPG.Checked = True
                Case "bmp"
                    mnuAsBMP.Checked = True
            End Select
        End If


        Me.Text = Application.ProductName
        IniForm()
        changeSelection(1)

        ' When no tool path is known, every tool-dependent menu and the toolbar start disabled.
        ' mnuTC300Path_Click is where they are enabled again.
        If Not Len(gstrTC300) > 0 Then
            Me.mnuConfig.Enabled = False
            Me.mnuImage.Enabled = False
            Me.mnuDecode.Enabled = False
            Me.mnuEncode.Enabled = False
            Me.tstrMain.Enabled = False
        End If

        Me.mnuPicLoad.Text = "Open from (own profile or theme)..."
        Me.mnuPicSave.Text = "Save as (own profile or theme) ..."
    End Sub
    ''' <summary>
    ''' Switches the main panel between group 1 (configuration) and group 2 (icons). frmTemp1 is
    ''' loaded first in every case. So when group 2 is refused, or any other group number is passed,
    ''' frmTemp1 stays shown and the toggle buttons and menus keep their earlier state.
    ''' </summary>
    Private Sub changeSelection(ByVal intGroup As Int16)
        Me.lblStatus.Text = " Please wait ... read files ... "
        ' Refresh paints the status text before the slower form loading starts.
        Me.Refresh()
        loadForm(frmTemp1, tblMain)

        Select Case intGroup
            Case 1
                Me.btnCat1.Checked = True
                Me.btnCat2.Checked = False
                loadForm(frmConfig, tblMain)
                enableMNUConfig(True)
                enableMNUPic(False)
            Case 2
                ' The data folder is created only by a decode run, so its absence means no
                ' firmware has been decoded yet.
                If My.Computer.FileSystem.DirectoryExists(Application.StartupPath & "\data") Then
                    Me.btnCat1.Checked = False
                    Me.btnCat2.Checked = True
                    loadForm(frmIcons, tblMain)
                    enableMNUConfig(False)
                    enableMNUPic(True)
                Else
                    MsgBox("Please select a firmware file before!", MsgBoxStyle.Exclamation)
                End If
        End Select
        Me.lblStatus.Text = " "
    End Sub
    Private Sub enableMNUConfig(ByVal blnEnable As Boolean)
        Me.mnuConfig.Enabled = blnEnable
        ' Saving the current file depends on the configuration grid being visible as well as on
        ' blnEnable, whereas mnuConfigSaved follows blnEnable alone.
        If frmConfig.dgrConfig.Visible = True Then
            Me.mnuConfigSave.Enabled = blnEnable
        Else
            Me.mnuConfigSave.Enabled = False
        End If

        Me.mnuConfigSaved.Enabled = blnEnable
    End Sub
    Private Sub enableMNUPic(ByVal blnEnable As Boolean)
        Me.mnuImage.Enabled = blnEnable
        Me.mnuPicLoad.Enabled = blnEnable
        Me.mnuPicSave.Enabled = blnEnable
        Me.mnuUseTrans.Enabled = blnEnable
    End Sub

    Private Sub mnuEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEnd.Click
        End
    End Sub

    ''' <summary>
    ''' The chosen folder gets a trailing backslash before it is stored in gstrPath and the
    ''' settings, so later code can append file names directly. The combo and the icon grid are then
    ''' filled again from the new path.
    ''' </summary>
    Private Sub mnuPath_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPath.Click
        Dim dlgFolder As New FolderBrowserDialog()

        With dlgFolder
            .ShowNewFolderButton = False
            .Description = "Please select path to your extracted firmware"

            If Len(My.Settings.INIPath) > 0 Then
                .SelectedPath = My.Settings.INIPath
            End If

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.Refresh()
                gstrPath = .SelectedPath & "\"
                My.Settings.INIPath = gstrPath
                My.Settings.Save()
                If Len(My.Settings.INIPath) > 0 Then
                    loadCombo()
                    Call fillIconGrid()
                End If

            End If
        End With
        dlgFolder.Dispose()
        dlgFolder = Nothing
    End Sub

    Private Sub btnCat1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCat1.Click
        changeSelection(1)
    End Sub

    Private Sub btnCat2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCat2.Click
        changeSelection(2)
    End Sub

    ''' <summary>
    ''' The file name decides the writer. Any name containing "theme.xml" goes to WriteXMLTheme and
    ''' any other name to WriteXMLPicSetting; for example, "dark.theme.xml" is saved as a theme and
    ''' "dark.xml" as a profile. gstrFile is set only after a save, and encodeIMG later offers to
    ''' use that file.
    ''' </summary>
    Private Sub mnuPicSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPicSave.Click
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()
        Dim sfdFile As New SaveFileDialog
        With sfdFile
            .AddExtension = True
            .Title = "Please select your output file and format:"
            .Filter = "*.xml [Own profile]|*.xml|*.theme.xml [Theme]|*.theme.xml"
            .InitialDirectory = Application.StartupPath
            ' Multi-dotted extensions keep ".theme.xml" whole, so the theme filter is matched and
            ' appended as one extension.
            .SupportMultiDottedExtensions = True
        End With

        If sfdFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            If InStr(sfdFile.FileName, "theme.xml") > 0 Then
                WriteXMLTheme(sfdFile.FileName)
            Else
                WriteXMLPicSetting(sfdFile.FileName)
            End If

            gstrFile = sfdFile.FileName
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        ' The main form stays disabled while the About form is open. Nothing here enables it
        ' again; that is left to the About form.
        Me.Enabled = False
        frmAbout.Show()
    End Sub

    Private Sub mnuPicLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPicLoad.Click
        Dim ofdFile As New OpenFileDialog

        With ofdFile
            .Title = "Please select your file:"
            .Filter = "*.xml [Own profile]|*.xml|*.theme.xml [Theme]|*.theme.xml"
            .CheckFileExists = True
            .CheckPathExists = True
            .InitialDirectory = Application.StartupPath
        End With

        If ofdFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' gstrFile is set before loadOWNPicSettings is called, and that call receives no path
            ' argument.
            gstrFile = ofdFile.FileName
            Me.Cursor = Cursors.WaitCursor
            Me.Refresh()
            loadOWNPicSettings()
            Me.Cursor = Cursors.Default
        End If
        ofdFile.Dispose()
    End Sub

    ''' <summary>
    ''' Choosing a folder unlocks the format submenu that frmMain_Load disables while no image
    ''' folder is saved. The format itself is not changed here.
    ''' </summary>
    Private Sub mnuSavePath_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSavePath.Click
        Me.Refresh()
        Dim dlgFolder As New FolderBrowserDialog()
        With dlgFolder
            .Description = "Select folder to save your images automatically:"
            .SelectedPath = IIf(Len(My.Settings.ImagePath) > 0, My.Settings.ImagePath, Application.StartupPath)

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                My.Settings.ImagePath = .SelectedPath
                My.Settings.Save()

                Me.mnuImageAs.Enabled = True
                Me.mnuAsBMP.Enabled = True
                Me.mnuAsJPG.Enabled = True
                Me.mnuAsPNG.Enabled = True
            End If
        End With
    End Sub

    Private Sub mnuDecode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDecode.Click

        Application.UseWaitCursor = True
        Me.lblStatus.Text = " Please wait ... "
        decodeIMG()
        Me.lblStatus.Text = ""
        Application.UseWaitCursor = False
    End Sub
    ''' <summary>
    ''' Copies the chosen image to the fixed name imagexx.img in the startup folder, so the tool's
    ''' argument line uses a name without spaces. It then wipes the old bin and data folders and
    ''' runs the tool with /DECODE to fill them again. Afterwards the temporary copy is deleted and
    ''' the configuration view is shown.
    ''' </summary>
    Private Sub decodeIMG()

        Me.Refresh()
        Dim ofdFile As New OpenFileDialog
        Dim strImage As String
        Dim proDecode As Process

        With ofdFile
            .Filter = "*.img [Image files]|*.img"
            .CheckFileExists = True
            .CheckPathExists = True
        End With

        If ofdFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Len(gstrTC300) > 0 And My.Computer.FileSystem.FileExists(gstrTC300) Then

                ' frmTemp1 is put in the panel before the configuration and icon forms are
                ' disposed, and any exception from disposing is ignored.
                loadForm(frmTemp1, tblMain)
                Try
                    frmConfig.Dispose()
                    frmIcons.Dispose()
                Catch
                End Try
                Application.UseWaitCursor = True
                Me.tstrMain.Enabled = False

                strImage = Application.StartupPath & "\imagexx.img"
                With My.Computer.FileSystem
                    .CopyFile(ofdFile.FileName, strImage, True)

                    ' Deleting bin and data first leaves only the tool's fresh output, so files
                    ' from an earlier firmware cannot mix in.
                    If .DirectoryExists(Application.StartupPath & "\bin") Then _
                        .DeleteDirectory(Application.StartupPath & "\bin", FileIO.DeleteDirectoryOption.DeleteAllContents)

                    If .DirectoryExists(Application.StartupPath & "\data") Then _
                        .DeleteDirectory(Application.StartupPath & "\data", FileIO.DeleteDirectoryOption.DeleteAllContents)

                    proDecode = New Process

                    With proDecode.StartInfo
                        .ErrorDialog = True
                        .WorkingDirectory = Application.StartupPath
                        .FileName = gstrTC300
                        .Arguments = "/DECODE /FILENAME=imagexx.img /BIN=bin /DATA=data"
                    End With

                    ' The loop polls HasExited, pumping messages and stepping the progress bar on
                    ' each pass, so the window keeps repainting while the tool runs. Control moves
                    ' on only after the process has exited.
                    proDecode.Start()
                    While proDecode.HasExited = False
                        Application.DoEvents()
                        progBar()
                    End While

                    proDecode = Nothing
                    Me.prbMain.Visible = False
                    Me.prbMain.Value = 0
                    .DeleteFile(Application.StartupPath & "\imagexx.img", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)

                End With

                ' After decoding, the configuration view is active and the image menu stays off
                ' until group 2 is selected through changeSelection.
                loadForm(frmConfig, tblMain)
                Me.mnuImage.Enabled = False
                Me.mnuConfig.Enabled = True
                Me.mnuConfigSave.Enabled = True
                Me.mnuConfigSaved.Enabled = True
                Me.btnCat1.Checked = True
                Me.btnCat2.Checked = False

            Else
                MsgBox("Please check path to TC300EX.exe!", MsgBoxStyle.Critical)
            End If
            ' These resets run whether or not the tool path check passed.
            Me.tstrMain.Enabled = True
            Application.UseWaitCursor = False
        End If

        ofdFile.Dispose()
    End Sub
    ''' <summary>
    ''' Shows motion, not real progress. With a Maximum of 100, the values run 98, 99, 100, 1, 2 and
    ''' so on, because a full bar is reset to 0 before the increment.
    ''' </summary>
    Private Sub progBar()
        With Me.prbMain

            .Visible = True
            If .Value >= .Maximum Then .Value = 0
            .Value += 1
        End With

    End Sub

    Private Sub mnuTC300Path_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTC300Path.Click
        Dim ofdFile As New OpenFileDialog
        Dim infFile As FileVersionInfo

        Me.Refresh()

        With ofdFile
            .Title = "Please select path to TC300EX.exe"
            ' The previous path preselects the file, and the filter accepts only a file with
            ' exactly the tool's name.
            If Len(My.Settings.TC300Path) > 0 Then _
            .FileName = My.Settings.TC300Path
            .Filter = "TC300EX|TC300EX.exe"
        End With

        If ofdFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.Refresh()
            gstrTC300 = ofdFile.FileName
            infFile = FileVersionInfo.GetVersionInfo(gstrTC300)

            Try
                ' The version is compared part by part. For example, "0.09.0004" and "1.0.0.0" pass,
                ' and "0.09.0003" is rejected. A missing or non-numeric version throws and lands in
                ' the Catch.
                If New Version(infFile.FileVersion) < New Version("0.09.0004") Then
                    MsgBox("TC300EX in version 0.09.0004 or higher is needed!", MsgBoxStyle.Critical)
                    gstrTC300 = ""
                End If

            Catch
                MsgBox("Could not read file version. Please check TC300EX.exe!", MsgBoxStyle.Critical)
                gstrTC300 = ""
            End Try
            ' The path is stored even after it has been cleared, so an empty value is saved and
            ' the menus are disabled now and on the next start.
            My.Settings.TC300Path = gstrTC300
            My.Settings.Save()

            ' Each tool-dependent menu follows whether a valid path remains. The image menu is
            ' always turned off, because it belongs to the icon view that changeSelection(2)
            ' enables.
            Me.mnuConfig.Enabled = Len(gstrTC300) > 0
            Me.mnuImage.Enabled = False
            Me.mnuDecode.Enabled = Len(gstrTC300) > 0
            Me.mnuEncode.Enabled = Len(gstrTC300) > 0
            Me.tstrMain.Enabled = Len(gstrTC300) > 0
        End If
        ofdFile.Dispose()
        ofdFile = Nothing
    End Sub

    Private Sub mnuConfigSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConfigSave.Click
        ' The edited file is written under output with the name shown in the combo, so encodeIMG
        ' can later copy it together with the other *.ini files there.
        writeINI(Application.StartupPath & "\output\" & frmConfig.cboFiles.Text)
    End Sub

    Private Sub mnuConfigSaved_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConfigSaved.Click

        Me.Cursor = Cursors.WaitCursor
        Me.lblStatus.Text = " Please wait ... "
        Me.Refresh()
        ' loadConfigFiles receives the selected file name only while the grid is visible;
        ' otherwise only the status text and cursor change.
        If frmConfig.dgrConfig.Visible = True Then
            loadConfigFiles(frmConfig.cboFiles.Text)
        End If
        Me.lblStatus.Text = ""
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub mnuConvertARTTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConvertARTTo.Click
        convertARTTo()
    End Sub

    ''' <summary>
    ''' The three format items act as a radio group. Each click checks one item, clears the other
    ''' two and persists the lowercase extension that frmMain_Load reads back.
    ''' </summary>
    Private Sub mnuAsPNG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAsPNG.Click
        Me.Refresh()
        Me.mnuAsPNG.Checked = True
        Me.mnuAsBMP.Checked = False
        Me.mnuAsJPG.Checked = False
        My.Settings.ImageFormat = "png"
        My.Settings.Save()
    End Sub

    Private Sub mnuAsBMP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAsBMP.Click
        Me.Refresh()
        Me.mnuAsBMP.Checked = True
        Me.mnuAsPNG.Checked = False
        Me.mnuAsJPG.Checked = False
        My.Settings.ImageFormat = "bmp"
        My.Settings.Save()
    End Sub

    Private Sub mnuAsJPG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAsJPG.Click
        Me.Refresh()
        Me.mnuAsJPG.Checked = True
        Me.mnuAsBMP.Checked = False
        Me.mnuAsPNG.Checked = False
        My.Settings.ImageFormat = "jpg"
        My.Settings.Save()
    End Sub

    Private Sub mnuEncode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEncode.Click
        ' True only when no profile or theme was loaded or saved.
        If Len(gstrFile) = 0 Then
            If MsgBox("You did not select an image theme or profile file or you did not save your own image settings." & vbNewLine & "Do you want to use only the standard firmware images?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then Exit Sub
        End If

        Application.UseWaitCursor = True
        Me.lblStatus.Text = " Please wait ... "
        encodeIMG()
        Me.lblStatus.Text = ""
        Application.UseWaitCursor = False
    End Sub
    ''' <summary>
    ''' Builds a new image from working copies dataxx and binxx of the decoded folders. Saved *.ini
    ''' files are added when mnuConfigSaved is checked, and own images are added when the user
    ''' agrees. The tool then runs with /ENCODE, and its result is moved to the chosen path. Working
    ''' on copies leaves data and bin unchanged for later runs.
    ''' </summary>
    Private Sub encodeIMG()
        Me.Refresh()

        Dim strFile As String = ""
        Dim strArt() As String = {}
        Dim blnAsk As Boolean = False
        Dim intOwnCount As Integer = 0
        Dim strError As String = ""
        Dim sfdFile As New SaveFileDialog()

        With sfdFile
            .FileName = Application.StartupPath & "\" & getImageVersion() & ".img"
            .Title = "Please select output file:"
            .Filter = "*.img|*.img"
            .DefaultExt = ".img"
            .AddExtension = True
        End With

        If sfdFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The question is asked only when a profile or theme was loaded or saved. Answering No
            ' builds with the original images.
            If Len(gstrFile) > 0 Then
                If MsgBox("Do you want to use your specified images (last open profile or theme) instead of original files?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                    blnAsk = True
                End If
            End If
            Me.tstrMain.Enabled = False
            loadForm(frmTemp1, tblMain)
            Try
                frmConfig.Dispose()
                frmIcons.Dispose()
            Catch
            End Try

            strFile = sfdFile.FileName
            ' Only the last path segment is kept. For example, "C:\out\new.img" splits into "C:",
            ' "out" and "new.img", so strArt(UBound) is "new.img". The tool writes that name into
            ' the startup folder, which is why the result is copied from there to the full chosen
            ' path later.
            strArt = Split(Replace(strFile, "/", "\"), "\")


            ' An existing target is removed first, because the later CopyFile call does not
            ' overwrite.
            If My.Computer.FileSystem.FileExists(strFile) Then _
                My.Computer.FileSystem.DeleteFile(strFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)

            Dim intA As Integer

            Try
                With My.Computer.FileSystem
                    ' Overwrite is True, so the copies succeed even when a dataxx or binxx folder
                    ' is still present.
                    .CopyDirectory(Application.StartupPath & "\data", Application.StartupPath & "\dataxx", True)
                    .CopyDirectory(Application.StartupPath & "\bin", Application.StartupPath & "\binxx", True)

                    Dim strIni As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = _
                                My.Computer.FileSystem.GetFiles(Application.StartupPath & "\output", _
                                FileIO.SearchOption.SearchTopLevelOnly, "*.ini")

                    Dim strTemp3() As String

                    If mnuConfigSaved.Checked = True Then

                        ' Each INI keeps only its file name and replaces the file of that name in
                        ' dataxx\sys\mmi; for example, output\abc.ini becomes
                        ' dataxx\sys\mmi\abc.ini.
                        For intA = 0 To strIni.Count - 1
                            strTemp3 = Split(Replace(strIni(intA), "/", "\"), "\")
                            .CopyFile(strIni(intA), Application.StartupPath & "\dataxx\sys\mmi\" & strTemp3(UBound(strTemp3)), True)
                        Next
                    End If

                    If blnAsk = True Then
                        ' Every .art file in any subfolder of dataxx is passed to getOwnImages
                        ' along with the transparency option. Each True result counts toward the
                        ' number reported at the end.
                        strIni = My.Computer.FileSystem.GetFiles(Application.StartupPath & "\dataxx", FileIO.SearchOption.SearchAllSubDirectories, "*.art")

                        For intA = 0 To strIni.Count - 1
                            If getOwnImages(strIni(intA), mnuUseTrans.Checked) = True Then
                                intOwnCount += 1
                            End If
                        Next
                    End If
                End With
            Catch ex As Exception
                ' Without its input the tool is not started.
                strError = ex.Message
            End Try

            Dim proEncode As New Process

            With proEncode.StartInfo
                .ErrorDialog = True
                .FileName = gstrTC300
                .WorkingDirectory = Application.StartupPath
                ' The quotes keep a chosen file name that contains spaces as one argument.
                .Arguments = "/ENCODE /FILENAME=""" & strArt(UBound(strArt)) & """ /BIN=binxx /DATA=dataxx"
            End With

            If Len(strError) = 0 Then
                proEncode.Start()
                While proEncode.HasExited = False
                    Application.DoEvents()
                    progBar()
                End While
            End If

            proEncode = Nothing

            Try
                With My.Computer.FileSystem
                    ' Cleanup runs even when encoding was skipped because of an earlier error.
                    If .DirectoryExists(Application.StartupPath & "\binxx") Then _
                        .DeleteDirectory(Application.StartupPath & "\binxx", FileIO.DeleteDirectoryOption.DeleteAllContents)

                    If .DirectoryExists(Application.StartupPath & "\dataxx") Then _
                        .DeleteDirectory(Application.StartupPath & "\dataxx", FileIO.DeleteDirectoryOption.DeleteAllContents)

                    ' The built file is copied to the chosen path and then deleted from the
                    ' startup folder. Where the chosen path is that file itself, the copy throws
                    ' and the file stays.
                    .CopyFile(Application.StartupPath & "\" & strArt(UBound(strArt)), strFile)
                    .DeleteFile(Application.StartupPath & "\" & strArt(UBound(strArt)), FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)

                End With
            Catch ex As Exception
                ' A cleanup error is reported only when there is no earlier error and the target
                ' file does not exist. If the copy succeeded and only the delete failed, the build
                ' still counts as successful.
                If Len(strError) = 0 And Not My.Computer.FileSystem.FileExists(strFile) Then strError = ex.Message
            End Try

            If Len(strError) > 0 Then
                MsgBox("Firmware file could not be created: " & strError, MsgBoxStyle.Critical)
            Else
                MsgBox("Firmware file has been created. " & intOwnCount & " own picture(s) have been included." & vbNewLine & "Using at own risk; please note that you can damage your mobile!", MsgBoxStyle.Exclamation)
            End If

            ' The window returns to the same state as after decoding. The decoded folders are
            ' still usable because only the copies were changed.
            loadForm(frmConfig, tblMain)
            Me.mnuImage.Enabled = False
            Me.mnuConfig.Enabled = True
            Me.mnuConfigSave.Enabled = True
            Me.mnuConfigSaved.Enabled = True
            Me.btnCat1.Checked = True
            Me.btnCat2.Checked = False
            Me.prbMain.Visible = False
            Me.prbMain.Value = 0
            Me.tstrMain.Enabled = True
        End If

        sfdFile.Dispose()
        Application.UseWaitCursor = False
    End Sub

    ''' <summary>
    ''' No dialog is shown here. WriteXMLTheme receives an empty file name instead of a chosen path,
    ''' with the wait cursor set around the call.
    ''' </summary>
    Private Sub mnuThemeSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()
        WriteXMLTheme("")
        Me.Cursor = Cursors.Default
    End Sub

End Class
