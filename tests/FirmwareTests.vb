''' <summary>The tool's path, decoding and encoding with the TC300EX stand-in.</summary>
Module FirmwareTests

    ''' <summary>
    ''' Builds one string from a folder tree. Each file becomes its path below strFolder, then =,
    ''' then its bytes in Base64; the entries are sorted and joined by |. Two trees with the same
    ''' files therefore give equal strings, whatever order GetFiles returns them in.
    ''' </summary>
    Private Function UnpackedFiles(ByVal strFolder As String) As String
        Dim strFiles As New List(Of String)
        For Each strFile As String In IO.Directory.GetFiles(strFolder, "*", IO.SearchOption.AllDirectories)
            strFiles.Add(strFile.Substring(strFolder.Length) & "=" & Convert.ToBase64String(IO.File.ReadAllBytes(strFile)))
        Next
        strFiles.Sort()
        Return String.Join("|", strFiles)
    End Function

    ''' <summary>An exe whose file version is 0.09.0003.</summary>
    Private Function OldTool() As String
        ' A dynamic assembly is saved as Old.exe in work. DefineVersionInfoResource copies the
        ' AssemblyFileVersion attribute into the file's version resource, which is what a
        ' file-version read sees.
        Dim asmOld As Reflection.Emit.AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(New Reflection.AssemblyName("Old"), Reflection.Emit.AssemblyBuilderAccess.Save, Here & "/work")
        asmOld.SetCustomAttribute(New Reflection.Emit.CustomAttributeBuilder(GetType(Reflection.AssemblyFileVersionAttribute).GetConstructor({GetType(String)}), {"0.09.0003"}))
        asmOld.DefineVersionInfoResource()
        asmOld.DefineDynamicModule("Old", "Old.exe")
        asmOld.Save("Old.exe")
        Return Here & "/work/Old.exe"
    End Function

    Public Sub ToolPathTakesVersion0090004OrHigher()
        ' Answer is queued before the click because the menu opens a modal file dialog. PickFile
        ' types the path there and confirms it.
        Answer(PickFile(Here & "/TC300EX.exe"))
        frmMain.mnuTC300Path.PerformClick()
        Same(Here & "/TC300EX.exe", My.Settings.TC300Path, "stand-in taken")
        Check(frmMain.mnuDecode.Enabled And frmMain.mnuEncode.Enabled And frmMain.tstrMain.Enabled, "menus enabled")

        ' The second answer closes the message box that reports the refusal.
        Answer(PickFile(OldTool()), Press("OK"))
        frmMain.mnuTC300Path.PerformClick()
        Check(Messages.Last().Contains("0.09.0004 or higher is needed"), "version 0.09.0003 refused")
        ' A refused tool leaves the setting empty, and the decode and encode menus and the toolbar
        ' disabled.
        Same("", My.Settings.TC300Path, "refused path stored empty")
        Check(Not (frmMain.mnuDecode.Enabled Or frmMain.mnuEncode.Enabled Or frmMain.tstrMain.Enabled), "menus disabled without a tool")

        ' width.txt has no version resource, so its version cannot be read.
        Answer(PickFile(Here & "/width.txt"), Press("OK"))
        frmMain.mnuTC300Path.PerformClick()
        Check(Messages.Last().Contains("Could not read file version"), "file without version refused")
        Same("", gstrTC300, "no tool")

        Answer(PickFile(Application.ExecutablePath))
        frmMain.mnuTC300Path.PerformClick()
        Same(Application.ExecutablePath, My.Settings.TC300Path, "version 1.0.0.0 taken")
        Check(frmMain.mnuDecode.Enabled And frmMain.mnuEncode.Enabled And frmMain.tstrMain.Enabled, "menus enabled again")
    End Sub

    Public Sub DecodeUnpacksTheImageBesideTheProgram()
        Answer(PickFile(SampleImage))
        frmMain.mnuDecode.PerformClick()
        ' The data folder decoded beside the program must match the sample's data folder file by
        ' file.
        Same(UnpackedFiles(Here & "/../../../../sample/data"), UnpackedFiles(Here & "/data"), "data folder")
        Check(IO.File.Exists(Here & "/bin/block1.bin"), "bin folder")
        ' imagexx.img is the copy of the image made beside the program; it must be gone once
        ' decoding ends.
        Check(Not IO.File.Exists(Here & "/imagexx.img"), "copy of the image removed")
        Check(frmConfig.Visible And frmMain.btnCat1.Checked, "Configuration screen shown")
        Same(2, frmConfig.cboFiles.Items.Count, "settings files listed")
    End Sub

    Public Sub ImageVersionComesFromBlock1()
        CopySample(Here)
        ' SAMPLE_01 is the version held in the sample's block1.bin.
        Same("SAMPLE_01", getImageVersion(), "sample")
        ' A block with zero bytes around its text; the expected result is V1.
        IO.File.WriteAllText(Here & "/bin/block1.bin", "abc" & Chr(0) & "defgV1.img" & Chr(0))
        Same("V1", getImageVersion(), "zero bytes dropped")
    End Sub

    Public Sub EncodedImageDecodesToTheSameFiles()
        CopySample(Here)
        ' There is one answer per dialog, in the order the dialogs open: Yes to the question about
        ' standard images, the output path in the file dialog, then OK on the result.
        Answer(Press("Yes"), PickFile(Here & "/work/my out.img"), Press("OK"))
        frmMain.mnuEncode.PerformClick()
        Check(Messages(0).Contains("only the standard firmware images"), "asked for standard images")
        Check(Messages.Last().Contains("Firmware file has been created. 0 own picture(s)"), Messages.Last())
        ' dataxx and binxx are the scratch copies made for encoding; they must be gone afterwards.
        Check(Not IO.Directory.Exists(Here & "/dataxx") And Not IO.Directory.Exists(Here & "/binxx"), "scratch copies removed")

        ' Decoding the new image into work and comparing both folders checks the round trip.
        Decode("work/my out.img", "work")
        Same(UnpackedFiles(Here & "/data"), UnpackedFiles(Here & "/work/data"), "data folder round trip")
        Same(UnpackedFiles(Here & "/bin"), UnpackedFiles(Here & "/work/bin"), "bin folder round trip")
    End Sub

    Public Sub EncodingSaysWhetherTheImageWasMade()
        ' Before any decode there is no data or bin folder beside the program.
        Answer(Press("Yes"), PickFile(Here & "/work/out.img"), Press("OK"))
        frmMain.mnuEncode.PerformClick()
        ' The failure is reported, and no image is written at the chosen path.
        Check(Messages.Last().Contains("Firmware file could not be created"), Messages.Last())
        Check(Not IO.File.Exists(Here & "/work/out.img"), "no image")

        ' A folder beside the program under the image's name keeps the tool from writing it.
        CopySample(Here)
        IO.Directory.CreateDirectory(Here & "/out.img")
        Answer(Press("Yes"), PickFile(Here & "/work/out.img"), Press("OK"))
        frmMain.mnuEncode.PerformClick()
        Check(Messages.Last().Contains("Firmware file could not be created"), Messages.Last())

        ' The suggested path beside the program is where the tool writes the image itself.
        Answer(Press("Yes"), PickFile(Here & "/SAMPLE_01.img"), Press("OK"))
        frmMain.mnuEncode.PerformClick()
        Check(Messages.Last().Contains("Firmware file has been created"), Messages.Last())
        ' The image stays beside the program and is deleted so that later tests start without it.
        Check(IO.File.Exists(Here & "/SAMPLE_01.img"), "image beside the program")
        IO.File.Delete(Here & "/SAMPLE_01.img")
    End Sub

    Public Sub ExtractedFirmwarePathRefillsBothScreens()
        CopySample(Here & "/work/fw")
        ' INIPath is preset to the extracted firmware folder. The private mnuPath_Click handler is
        ' then invoked by reflection, and its message box is answered with OK.
        My.Settings.INIPath = Here & "/work/fw"
        Answer(Press("OK"))
        GetType(frmMain).GetMethod("mnuPath_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmMain, New Object() {frmMain.mnuPath, EventArgs.Empty})
        ' gstrPath gets a trailing backslash, and that same value is stored as INIPath.
        Same(Here & "/work/fw\", gstrPath, "firmware path")
        Same(gstrPath, My.Settings.INIPath, "stored")
        Same(2, frmConfig.cboFiles.Items.Count, "settings files listed")
        ' Both screens refill from the new path: two settings files and three pictures.
        Same(3, frmIcons.dgrFiles.Rows.Count, "pictures listed")
        ' The picture path is shown with ... in place of the firmware's folder.
        Same("...data\img\extra.art", frmIcons.dgrFiles.Item(0, 0).Value, "shown without the firmware's folder")
    End Sub

End Module
