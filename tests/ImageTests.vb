''' <summary>Jobs 9 to 17: the Images screen, own pictures, profiles, themes and ART conversion.</summary>
Module ImageTests

    ''' <summary>Decoded sample beside the program and a fresh Images screen, as the toolbar opens it.</summary>
    Private Sub OpenImages()
        CopySample(Here)
        frmIcons.Dispose()
        frmMain.btnCat2.PerformClick()
    End Sub

    Private Sub SelectRow(ByVal strFile As String)
        For Each rowFile As DataGridViewRow In frmIcons.dgrFiles.Rows
            If rowFile.Cells(1).Value.ToString().EndsWith(strFile) Then frmIcons.dgrFiles.CurrentCell = rowFile.Cells(0)
        Next
    End Sub

    ''' <summary>A picture of the given size, blue, with a transparent black top-left pixel.</summary>
    Private Function MakePicture(ByVal strFile As String, ByVal intWidth As Integer, ByVal intHeight As Integer) As String
        Using bmp As New Bitmap(intWidth, intHeight)
            Using gfx As Graphics = Graphics.FromImage(bmp)
                gfx.Clear(Color.Blue)
            End Using
            bmp.SetPixel(0, 0, Color.FromArgb(0, 0, 0, 0))
            bmp.Save(strFile, Imaging.ImageFormat.Png)
        End Using
        Return strFile
    End Function

    ''' <summary>Grid rows as Windows gives them: backslash paths under the program's folder.</summary>
    Private Sub FillRows(ByVal ParamArray strRows As String())
        frmIcons.dgrFiles.Rows.Clear()
        For Each strRow As String In strRows
            Dim strCells As String() = Split(strRow, "|")
            frmIcons.dgrFiles.Rows.Add("...\data\img\" & strCells(0), Here & "\data\img\" & strCells(0), "", strCells(1), strCells(2), strCells(3), "")
        Next
    End Sub

    Public Sub ImagesScreenListsAndPreviewsEveryArt()
        OpenImages()
        Check(frmIcons.Visible And frmMain.btnCat2.Checked, "Images screen shown")
        With frmIcons.dgrFiles
            Same(3, .Rows.Count, "one row per .art")
            Same("No entry in width.txt", .Item(2, 0).Value, "first row, extra.art, has no width")
            Same(0, .Item(4, 0).Value, "no width")
            SelectRow("logo.art")
            Same("Size: 16x8", .Item(2, .CurrentRow.Index).Value, "status")
            Same("16x8", .Item(4, .CurrentRow.Index).Value & "x" & .Item(5, .CurrentRow.Index).Value, "size columns")
            Same("Size: 16x8", frmIcons.lblStatus.Text, "status under the preview")
            Same(New Size(16, 8), frmIcons.picPreview.Image.Size, "preview")
        End With
    End Sub

    Public Sub ArtPicturesDecodeAndEncodeBothWays()
        CopySample(Here & "/work")
        Dim strLogo As String = Here & "/work/data/img/logo.art"
        Dim bmpLogo As Bitmap = returnARTImage(strLogo, False, False)
        Same(Color.Red.ToArgb(), bmpLogo.GetPixel(0, 0).ToArgb(), "red pixel")
        Same(Color.White.ToArgb(), bmpLogo.GetPixel(1, 0).ToArgb(), "white pixel")
        Same(Color.Blue.ToArgb(), returnARTImage(Here & "/work/data/img/icon.art", False, False).GetPixel(3, 3).ToArgb(), "blue pixel")
        Check(IO.File.ReadAllBytes(strLogo).SequenceEqual(returnRAWData(bmpLogo, False)), "RGB565 bytes back")

        Dim bmpTransparent As Bitmap = returnARTImage(strLogo, True, False)
        Same(0, CInt(bmpTransparent.GetPixel(1, 0).A), "white made transparent")
        Same(255, CInt(bmpTransparent.GetPixel(0, 0).A), "red stays")
        Check(IO.File.ReadAllBytes(strLogo).SequenceEqual(returnRAWData(bmpTransparent, True)), "transparent written as white")
        Same(Nothing, returnARTImage(Here & "/work/data/img/extra.art", False, False), "no entry in width.txt")
    End Sub

    Public Sub OwnPictureMustHaveTheOriginalSize()
        OpenImages()
        SelectRow("logo.art")
        Answer(PickFile(MakePicture(Here & "/work/small.png", 8, 8)), Press("OK"))
        frmIcons.btnPic.PerformClick()
        Check(Messages.Last().Contains("does not match size"), "refused: " & Messages.Last())
        Same("", frmIcons.dgrFiles.CurrentRow.Cells(3).Value & "", "nothing set")

        ' Under Mono the dialog gives a "/" path, which returnShortFile cannot split, and the program
        ' says "No correct image file!" after it has set the picture.
        Dim strOwn As String = MakePicture(Here & "/work/own.png", 16, 8)
        Answer(PickFile(strOwn), Press("OK"))
        frmIcons.btnPic.PerformClick()
        Dialogs.Clear()
        Same(strOwn, frmIcons.dgrFiles.CurrentRow.Cells(3).Value, "own picture set")
        Same(New Size(16, 8), frmIcons.picPreview.Image.Size, "own picture shown")

        frmIcons.btnUnset.PerformClick()
        Same("", frmIcons.dgrFiles.CurrentRow.Cells(3).Value, "unset")
        Same(Color.Red.ToArgb(), CType(frmIcons.picPreview.Image, Bitmap).GetPixel(0, 0).ToArgb(), "ART picture shown again")
    End Sub

    Public Sub SaveArtFileAsChosenFormat()
        OpenImages()
        SelectRow("logo.art")
        For Each strFormat As String In {"jpg", "bmp", "png"}
            Answer(PickFile(Here & "/work/logo." & strFormat))
            frmIcons.btnSaveART.PerformClick()
            Using img As Image = Image.FromFile(Here & "/work/logo." & strFormat)
                Same(If(strFormat = "jpg", Imaging.ImageFormat.Jpeg, If(strFormat = "bmp", Imaging.ImageFormat.Bmp, Imaging.ImageFormat.Png)).Guid, img.RawFormat.Guid, strFormat)
                Same(New Size(16, 8), img.Size, strFormat & " size")
            End Using
        Next
    End Sub

    Public Sub OwnPictureSavedAsArtData()
        OpenImages()
        Dim strOwn As String = MakePicture(Here & "/work/own.png", 16, 8)
        SelectRow("icon.art")
        frmIcons.dgrFiles.CurrentRow.Cells(3).Value = strOwn
        frmIcons.dgrFiles.CurrentRow.Cells(6).Value = "own.png"
        SelectRow("logo.art")
        Check(frmIcons.btnAsART.Enabled = False, "no own picture, no ART data")
        SelectRow("icon.art")
        Check(frmIcons.btnAsART.Enabled, "own picture can be saved as ART data")
        Answer(PickFile(Here & "/work/own.art"))
        frmIcons.btnAsART.PerformClick()
        Check(IO.File.ReadAllBytes(Here & "/work/own.art").SequenceEqual(returnRAWData(New Bitmap(strOwn), False)), "RGB565 bytes of the own picture")
    End Sub

    Public Sub OwnProfileSavedAndOpened()
        OpenImages()
        Dim strOwn As String = Here & "\work\own.png"
        MakePicture(Here & "/work/own.png", 16, 8)
        FillRows("icon.art|" & Here & "\work\gone.png|8|8", "logo.art|" & strOwn & "|16|8")
        Answer(Press("OK"))
        WriteXMLPicSetting(Here & "/work/own.xml")
        FillRows("icon.art|||", "logo.art|||")
        gstrFile = Here & "/work/own.xml"
        loadOWNPicSettings()
        With frmIcons.dgrFiles
            Same("Size: 16x8", .Item(2, 1).Value, "status")
            Same(strOwn, .Item(3, 1).Value, "own picture")
            Same("16x8", .Item(4, 1).Value & "x" & .Item(5, 1).Value, "size")
            Same("...\" & Here & "\work\own.png", .Item(6, 1).Value, "short name")
            Same("File does not exist in theme: ...\" & Here & "\work\gone.png", .Item(2, 0).Value, "missing picture")
            Same("", .Item(3, 0).Value, "missing picture not set")
        End With
    End Sub

    Public Sub ThemeCopiesItsPicturesBesideIt()
        OpenImages()
        IO.Directory.CreateDirectory(Here & "/work/pics/data/img")
        MakePicture(Here & "/work/pics/data/img/own.png", 16, 8)
        FillRows("logo.art|" & Here & "\work\pics\data\img\own.png|16|8")
        Answer(Press("OK"))
        WriteXMLTheme(Here & "\output\My.Theme.theme.xml")
        Check(IO.File.Exists(Here & "/output/MyTheme/data/img/own.png"), "picture copied into the theme folder")
        Dim xmlTheme As New Xml.XmlDocument
        xmlTheme.Load(Here & "/output/My.Theme.theme.xml")
        Same("MyTheme\data\img\own.png", xmlTheme.SelectSingleNode("/OWN_PICS/DATAIMGLOGOART/@OWNPIC").Value, "path relative to the theme")

        FillRows("logo.art|||")
        gstrFile = Here & "\output\My.Theme.theme.xml"
        loadOWNPicSettings()
        Same(Here & "\output\MyTheme\data\img\own.png", frmIcons.dgrFiles.Item(3, 0).Value, "theme picture found")
    End Sub

    Public Sub EncodingWritesOwnPictureIntoArt()
        CopySample(Here)
        IO.Directory.CreateDirectory(Here & "/dataxx/img")
        IO.File.Copy(Here & "/data/img/logo.art", Here & "/dataxx/img/logo.art")
        Dim strOwn As String = MakePicture(Here & "/work/own.png", 16, 8)
        IO.File.WriteAllText(Here & "/work/own.xml", "<OWN_PICS><DATAIMGLOGOART OWNPIC=""" & strOwn & """ SIZE_W=""16"" SIZE_H=""8"" /></OWN_PICS>")
        gstrFile = Here & "/work/own.xml"

        Check(getOwnImages(Here & "\dataxx\img\logo.art", True), "own picture found")
        Dim bytArt As Byte() = IO.File.ReadAllBytes(Here & "/dataxx/img/logo.art")
        Check(bytArt.SequenceEqual(returnRAWData(New Bitmap(strOwn), True)), "own picture written as ART")
        Same("FF,FF,1F,00", String.Join(",", bytArt.Take(4).Select(Function(b) Hex(b).PadLeft(2, "0"c))), "transparent pixel white, then blue")
        Check(getOwnImages(Here & "\dataxx\img\logo.art", False), "again, without white as transparent")
        Same(0, IO.File.ReadAllBytes(Here & "/dataxx/img/logo.art")(0), "transparent pixel keeps its own colour")
        Check(Not getOwnImages(Here & "\dataxx\img\icon.art", True), "no entry, nothing written")
    End Sub

    Public Sub ReturnShortFileKeepsTheLastThreeParts()
        Same("...\a\b\c.bmp", returnShortFile("C:\a\b\c.bmp"), "long path")
        Same("a\b.bmp", returnShortFile("a\b.bmp"), "short path")
        Same(Nothing, returnShortFile(""), "empty")
    End Sub

    Public Sub ConvertAllArtFilesCountsTheSkippedOnes()
        OpenImages()
        FillRows("extra.art|||", "icon.art|||", "logo.art|||")
        My.Settings.ImageFormat = "png"
        Answer(Press("OK"), Press("Yes"))
        convertARTTo()
        Check(Messages.Last().Contains("Skipped files because of missing entry in width.txt: 1"), Messages.Last())
        Check(IO.File.Exists(Here & "/SAMPLE_01/data/img/extra.png.no_width_in_txt"), "marker for the skipped picture")
        Check(Not IO.File.Exists(Here & "/SAMPLE_01/data/img/logo.png.no_width_in_txt"), "no marker for a converted picture")
        ' Under Mono, GDI+ saves the converted pictures under their backslash names beside the folder.
        For Each strJunk As String In IO.Directory.GetFiles(Here & "/..")
            If IO.Path.GetFileName(strJunk).StartsWith(IO.Path.GetFileName(Here) & "\") Then IO.File.Delete(strJunk)
        Next
    End Sub

    Public Sub AutomaticSavingOptionsStorePathAndFormat()
        Answer(Press("OK"))
        frmMain.mnuSavePath.PerformClick()
        Same(Here, My.Settings.ImagePath, "saving path")
        Check(frmMain.mnuImageAs.Enabled And frmMain.mnuAsPNG.Enabled, "formats can be chosen")
        frmMain.mnuAsJPG.PerformClick()
        Same("jpg", My.Settings.ImageFormat, "format")
        Check(frmMain.mnuAsJPG.Checked And Not frmMain.mnuAsBMP.Checked And Not frmMain.mnuAsPNG.Checked, "one format checked")
    End Sub

End Module
