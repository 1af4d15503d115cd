''' <summary>The Images screen, own pictures, profiles, themes and ART conversion.</summary>
Module ImageTests

    ''' <summary>Decoded sample beside the program and a fresh Images screen, as the toolbar opens it.</summary>
    Private Sub OpenImages()
        ' The sample is copied beside the program and the default frmIcons instance is disposed,
        ' so the toolbar button shows a newly built Images screen.
        CopySample(Here)
        frmIcons.Dispose()
        frmMain.btnCat2.PerformClick()
    End Sub

    ''' <summary>
    ''' Finds a row by the end of its column 1 path. It gives Nothing when no row matches, which
    ''' makes SelectRow throw.
    ''' </summary>
    Private Function RowOf(ByVal strFile As String) As DataGridViewRow
        For Each rowFile As DataGridViewRow In frmIcons.dgrFiles.Rows
            If rowFile.Cells(1).Value.ToString().EndsWith(strFile) Then Return rowFile
        Next
        Return Nothing
    End Function

    Private Function SelectRow(ByVal strFile As String) As DataGridViewRow
        Dim rowFile As DataGridViewRow = RowOf(strFile)
        ' Setting the current cell selects the row as a click does, which refreshes the status and
        ' the preview.
        frmIcons.dgrFiles.CurrentCell = rowFile.Cells(0)
        Return rowFile
    End Function

    ''' <summary>Set own pic on the row of strFile, with the picture chosen in the file dialog.</summary>
    Private Sub SetOwnPicture(ByVal strFile As String, ByVal strPicture As String)
        SelectRow(strFile)
        ' The file dialog that btnPic opens is answered with strPicture.
        Answer(PickFile(strPicture))
        frmIcons.btnPic.PerformClick()
    End Sub

    ''' <summary>A picture of the given size, blue, with a transparent black top-left pixel.</summary>
    Private Function MakePicture(ByVal strFile As String, ByVal intWidth As Integer, ByVal intHeight As Integer) As String
        ' The picture is blue everywhere except pixel (0,0), which is black with alpha 0. PNG
        ' keeps that alpha, so the file can test how transparency is handled.
        Using bmp As New Bitmap(intWidth, intHeight)
            Using gfx As Graphics = Graphics.FromImage(bmp)
                gfx.Clear(Color.Blue)
            End Using
            bmp.SetPixel(0, 0, Color.FromArgb(0, 0, 0, 0))
            bmp.Save(strFile, Imaging.ImageFormat.Png)
        End Using
        Return strFile
    End Function

    Public Sub ImagesScreenListsAndPreviewsEveryArt()
        OpenImages()
        Check(frmIcons.Visible And frmMain.btnCat2.Checked, "Images screen shown")
        With frmIcons.dgrFiles
            ' The sample has three .art files. extra.art comes first and has no width.txt entry,
            ' so its width column is 0.
            Same(3, .Rows.Count, "one row per .art")
            Same("No entry in width.txt", .Item(2, 0).Value, "first row, extra.art, has no width")
            Same(0, .Item(4, 0).Value, "no width")
            SelectRow("logo.art")
            ' logo.art is 16 by 8 pixels; the status, the size columns, the label and the preview
            ' must all agree on that.
            Same("Size: 16x8", .Item(2, .CurrentRow.Index).Value, "status")
            Same("16x8", .Item(4, .CurrentRow.Index).Value & "x" & .Item(5, .CurrentRow.Index).Value, "size columns")
            Same("Size: 16x8", frmIcons.lblStatus.Text, "status under the preview")
            Same(New Size(16, 8), frmIcons.picPreview.Image.Size, "preview")
        End With
        ' fillFileGrid returns the files it finds as a collection, three here.
        Same(3, fillFileGrid().Count, "fillFileGrid finds every .art")
    End Sub

    Public Sub ArtPicturesDecodeAndEncodeBothWays()
        CopySample(Here & "/work")
        Dim strLogo As String = Here & "/work/data/img/logo.art"
        ' With the transparency flag False, every pixel keeps its colour.
        Dim bmpLogo As Bitmap = returnARTImage(strLogo, False, False)
        Same(Color.Red.ToArgb(), bmpLogo.GetPixel(0, 0).ToArgb(), "red pixel")
        Same(Color.White.ToArgb(), bmpLogo.GetPixel(1, 0).ToArgb(), "white pixel")
        Same(Color.Blue.ToArgb(), returnARTImage(Here & "/work/data/img/icon.art", False, False).GetPixel(3, 3).ToArgb(), "blue pixel")
        ' Red, white and blue are exact in RGB565, so encoding the decoded picture gives the
        ' file's bytes back.
        Check(IO.File.ReadAllBytes(strLogo).SequenceEqual(returnRAWData(bmpLogo, False)), "RGB565 bytes back")

        ' With the flag True, white pixels get alpha 0. returnRAWData with True writes transparent
        ' pixels as white, so the bytes still match.
        Dim bmpTransparent As Bitmap = returnARTImage(strLogo, True, False)
        Same(0, CInt(bmpTransparent.GetPixel(1, 0).A), "white made transparent")
        Same(255, CInt(bmpTransparent.GetPixel(0, 0).A), "red stays")
        Check(IO.File.ReadAllBytes(strLogo).SequenceEqual(returnRAWData(bmpTransparent, True)), "transparent written as white")
        ' A picture without a width entry cannot be decoded and gives Nothing.
        Same(Nothing, returnARTImage(Here & "/work/data/img/extra.art", False, False), "no entry in width.txt")
    End Sub

    Public Sub OwnPictureMustHaveTheOriginalSize()
        OpenImages()
        SelectRow("logo.art")
        ' An 8 by 8 picture for the 16 by 8 logo is refused; OK answers the message.
        Answer(PickFile(MakePicture(Here & "/work/small.png", 8, 8)), Press("OK"))
        frmIcons.btnPic.PerformClick()
        Check(Messages.Last().Contains("does not match size"), "refused: " & Messages.Last())
        ' Appending an empty string turns Nothing into an empty string for the comparison.
        Same("", frmIcons.dgrFiles.CurrentRow.Cells(3).Value & "", "nothing set")

        Dim strOwn As String = MakePicture(Here & "/work/own.png", 16, 8)
        SetOwnPicture("logo.art", strOwn)
        ' Column 3 holds the full path of the own picture, and column 6 a short name with only the
        ' last three parts.
        Same(strOwn, frmIcons.dgrFiles.CurrentRow.Cells(3).Value, "own picture set")
        Same("...\" & IO.Path.GetFileName(Here) & "\work\own.png", frmIcons.dgrFiles.CurrentRow.Cells(6).Value, "short name")
        Same(New Size(16, 8), frmIcons.picPreview.Image.Size, "own picture shown")

        ' Unset clears the own picture, and the preview returns to the ART picture, whose first
        ' pixel is red.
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
                ' The saved format follows the chosen extension and is checked through the image's
                ' RawFormat.
                Same(If(strFormat = "jpg", Imaging.ImageFormat.Jpeg, If(strFormat = "bmp", Imaging.ImageFormat.Bmp, Imaging.ImageFormat.Png)).Guid, img.RawFormat.Guid, strFormat)
                Same(New Size(16, 8), img.Size, strFormat & " size")
            End Using
        Next
        ' extra.art has no ART picture to save, so a message asks for an image.
        SelectRow("extra.art")
        Answer(Press("OK"))
        frmIcons.btnSaveART.PerformClick()
        Check(Messages.Last().Contains("Please select an image before"), "no ART picture without a width: " & Messages.Last())
    End Sub

    Public Sub OwnPictureSavedAsArtData()
        OpenImages()
        Dim strOwn As String = MakePicture(Here & "/work/own.png", 16, 8)
        SetOwnPicture("logo.art", strOwn)
        SelectRow("icon.art")
        ' btnAsART is enabled only on a row that has an own picture.
        Check(frmIcons.btnAsART.Enabled = False, "no own picture, no ART data")
        SelectRow("logo.art")
        Check(frmIcons.btnAsART.Enabled, "own picture can be saved as ART data")
        Answer(PickFile(Here & "/work/own.art"))
        frmIcons.btnAsART.PerformClick()
        ' The written ART data are the RGB565 bytes of the own picture, with no transparency
        ' handling.
        Check(IO.File.ReadAllBytes(Here & "/work/own.art").SequenceEqual(returnRAWData(New Bitmap(strOwn), False)), "RGB565 bytes of the own picture")
    End Sub

    Public Sub OwnProfileSavedAndOpened()
        OpenImages()
        Dim strOwn As String = MakePicture(Here & "/work/own.png", 16, 8)
        ' gone.png is set on icon.art and deleted after the profile is saved, so loading the
        ' profile finds it missing.
        SetOwnPicture("icon.art", MakePicture(Here & "/work/gone.png", 8, 8))
        SetOwnPicture("logo.art", strOwn)
        Answer(PickFile(Here & "/work/own.xml"), Press("OK"))
        frmMain.mnuPicSave.PerformClick()
        IO.File.Delete(Here & "/work/gone.png")

        OpenImages()
        Answer(PickFile(Here & "/work/own.xml"))
        ' Loading the profile on a fresh screen restores each own picture with its size and short
        ' name.
        frmMain.mnuPicLoad.PerformClick()
        With RowOf("logo.art")
            Same("Size: 16x8", .Cells(2).Value, "status")
            Same(strOwn, .Cells(3).Value, "own picture")
            Same("16x8", .Cells(4).Value & "x" & .Cells(5).Value, "size")
            Same("...\" & IO.Path.GetFileName(Here) & "\work\own.png", .Cells(6).Value, "short name")
        End With
        With RowOf("icon.art")
            ' A missing picture is reported in the status and is not set.
            Same("File does not exist in theme: ...\" & IO.Path.GetFileName(Here) & "\work\gone.png", .Cells(2).Value, "missing picture")
            Same("", .Cells(3).Value, "missing picture not set")
        End With
    End Sub

    Public Sub ThemeCopiesItsPicturesBesideIt()
        OpenImages()
        IO.Directory.CreateDirectory(Here & "/work/pics/data/img")
        SetOwnPicture("icon.art", MakePicture(Here & "/work/pics/data/img/own.png", 8, 8))
        SetOwnPicture("logo.art", MakePicture(Here & "/work/own.png", 16, 8))
        ' The theme file My.Theme.theme.xml gets the folder MyTheme beside it. OK answers the
        ' message after saving.
        Answer(PickFile(Here & "/output/My.Theme.theme.xml"), Press("OK"))
        frmMain.mnuPicSave.PerformClick()
        ' A picture below a data folder is copied under the theme folder from data on. The other
        ' picture is copied under MyTheme with its whole path.
        Check(IO.File.Exists(Here & "/output/MyTheme/data/img/own.png"), "picture copied into the theme folder")
        Check(IO.File.Exists(Here & "/output/MyTheme" & Here & "/work/own.png"), "a later picture outside a data folder copied with its whole path")
        Dim xmlTheme As New Xml.XmlDocument
        xmlTheme.Load(Here & "/output/My.Theme.theme.xml")
        ' The element name follows the picture's place, data/img/icon.art, and OWNPIC is relative
        ' to the theme file's folder.
        Same("MyTheme\data\img\own.png", xmlTheme.SelectSingleNode("/OWN_PICS/DATAIMGICONART/@OWNPIC").Value, "path relative to the theme")

        OpenImages()
        Answer(PickFile(Here & "/output/My.Theme.theme.xml"))
        frmMain.mnuPicLoad.PerformClick()
        Same("Size: 16x8", SelectRow("logo.art").Cells(2).Value, "later theme picture found")
        ' On loading, the relative path is resolved against the theme file's folder and given with
        ' backslashes.
        Same(Replace(Here, "/", "\") & "\output\MyTheme\data\img\own.png", SelectRow("icon.art").Cells(3).Value, "theme picture found")
        Same(New Size(8, 8), frmIcons.picPreview.Image.Size, "theme picture shown")
    End Sub

    Public Sub EncodingPutsOwnPicturesAndSavedSettingsIn()
        CopySample(Here)
        IO.File.WriteAllText(Here & "/output/phone.ini", "Saved=1" & vbCrLf)
        Dim strOwn As String = MakePicture(Here & "/work/own.png", 16, 8)
        IO.File.WriteAllText(Here & "/work/own.xml", "<OWN_PICS><DATAIMGLOGOART OWNPIC=""" & strOwn & """ SIZE_W=""16"" SIZE_H=""8"" /></OWN_PICS>")
        ' gstrFile points at a profile that gives logo.art an own picture, and mnuUseTrans makes
        ' transparent pixels white when encoding.
        gstrFile = Here & "/work/own.xml"
        frmMain.mnuUseTrans.Checked = True
        ' Here the file dialog comes first, then the question, then the result.
        Answer(PickFile(Here & "/work/out.img"), Press("Yes"), Press("OK"))
        frmMain.mnuEncode.PerformClick()
        Check(Messages.Last().Contains("1 own picture(s)"), Messages.Last())

        Decode("work/out.img", "work")
        ' The saved phone.ini in output replaces the one in the image.
        Same("Saved=1" & vbCrLf, IO.File.ReadAllText(Here & "/work/data/sys/mmi/phone.ini"), "saved settings file put in")
        Dim bytArt As Byte() = IO.File.ReadAllBytes(Here & "/work/data/img/logo.art")
        Check(bytArt.SequenceEqual(returnRAWData(New Bitmap(strOwn), True)), "own picture written as ART")
        ' The bytes are RGB565 in little-endian order. White is FFFF, so the transparent pixel
        ' gives FF FF; blue is 001F, stored as 1F 00.
        Same("FF,FF,1F,00", String.Join(",", bytArt.Take(4).Select(Function(b) Hex(b).PadLeft(2, "0"c))), "transparent pixel white, then blue")

        IO.Directory.CreateDirectory(Here & "/dataxx/img")
        IO.File.Copy(Here & "/data/img/logo.art", Here & "/dataxx/img/logo.art")
        ' getOwnImages writes the own picture over the given ART file and returns True. With
        ' False, the transparent black pixel stays 0000.
        Check(getOwnImages(Here & "/dataxx/img/logo.art", False), "again, without white as transparent")
        Same(0, IO.File.ReadAllBytes(Here & "/dataxx/img/logo.art")(0), "transparent pixel keeps its own colour")
        ' icon.art has no entry in the profile, so nothing is written and False is returned.
        Check(Not getOwnImages(Here & "/dataxx/img/icon.art", True), "no entry, nothing written")
    End Sub

    Public Sub ReturnShortFileKeepsTheLastThreeParts()
        ' C:\a\b\c.bmp has four parts, so its first part is replaced by .... a\b.bmp has only two
        ' and is kept whole, and an empty path gives Nothing.
        Same("...\a\b\c.bmp", returnShortFile("C:\a\b\c.bmp"), "long path")
        Same("a\b.bmp", returnShortFile("a\b.bmp"), "short path")
        Same(Nothing, returnShortFile(""), "empty")
    End Sub

    Public Sub ConvertAllArtFilesCountsTheSkippedOnes()
        OpenImages()
        My.Settings.ImageFormat = "png"
        ' OK and Yes answer the two dialogs that the conversion opens.
        Answer(Press("OK"), Press("Yes"))
        frmMain.mnuConvertARTTo.PerformClick()
        ' extra.art has no width, so one file is skipped; converted files go under a folder named
        ' after the image version, SAMPLE_01.
        Check(Messages.Last().Contains("Skipped files because of missing entry in width.txt: 1"), Messages.Last())
        ' A skipped picture leaves a .no_width_in_txt marker under the name its converted file
        ' would have had; a converted picture gets none.
        Check(IO.File.Exists(Here & "/SAMPLE_01/data/img/extra.png.no_width_in_txt"), "marker for the skipped picture")
        Check(Not IO.File.Exists(Here & "/SAMPLE_01/data/img/logo.png.no_width_in_txt"), "no marker for a converted picture")
        Using img As Image = Image.FromFile(Here & "/SAMPLE_01/data/img/logo.png")
            Same(Imaging.ImageFormat.Png.Guid, img.RawFormat.Guid, "format")
            Same(New Size(16, 8), img.Size, "size")
        End Using
    End Sub

    Public Sub AutomaticSavingOptionsStorePathAndFormat()
        Answer(Press("OK"))
        ' OK in the folder dialog stores the program's folder as the saving path and enables the
        ' choice of format.
        frmMain.mnuSavePath.PerformClick()
        Same(Here, My.Settings.ImagePath, "saving path")
        Check(frmMain.mnuImageAs.Enabled And frmMain.mnuAsPNG.Enabled, "formats can be chosen")
        ' Choosing JPG stores jpg and leaves only that format checked.
        frmMain.mnuAsJPG.PerformClick()
        Same("jpg", My.Settings.ImageFormat, "format")
        Check(frmMain.mnuAsJPG.Checked And Not frmMain.mnuAsBMP.Checked And Not frmMain.mnuAsPNG.Checked, "one format checked")
    End Sub

End Module
