' Previews the pictures listed in dgrFiles and lets the user export an ART image, attach a
' replacement picture of the same size, clear it, or write the replacement out as raw bytes. The
' grid row carries all per-entry state: column 1 is the ART path, column 3 the replacement's full
' path, columns 4 and 5 the expected width and height, and column 6 a short name of the
' replacement. Selection changes and double-clicks go through loadPicture to loadPic, which fills
' picPreview and lblStatus and toggles the buttons. mblnStart keeps those events from reaching
' loadPic until Load has filled the grid and shown the first entry itself.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

Public Class frmIcons
#Region " Global vars "
    ''' <summary>
    ''' Currently previewed image; cleared at the start of every loadPic and set from the decoded
    ''' ART data or from an accepted replacement.
    ''' </summary>
    Dim mImage As Image
    Dim mblnStart As Boolean = True ' Don't fire SelectionChanged-event on Form load
#End Region

#Region " Form load, column selection and picturebox loading "
    Private Sub frmIcons_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor = Cursors.WaitCursor

        lblHeader.Text = "Just select a picture from datagridlist to see a preview or to set your own picture."

        ' The grid has one visible column, stretched to the full grid width.
        dgrFiles.Columns(0).Width = dgrFiles.Width
        fillIconGrid()

        ' Called directly because loadPicture ignores selection events while mblnStart is still
        ' True.
        loadPic()
        dgrFiles.Focus()

        mblnStart = False ' Start form and select first entry of datagrid

        Cursor = Cursors.Default
    End Sub
    Private Sub dgrFiles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgrFiles.DoubleClick
        loadPicture()
    End Sub
    Private Sub dgrFiles_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgrFiles.SelectionChanged
        ' Mono also raises this event while the old row is unselected and none is selected yet.
        If dgrFiles.SelectedRows.Count > 0 Then loadPicture()
    End Sub
    ''' <summary>
    ''' Guarded by mblnStart; after loading the preview it enables btnAsART only when column 6 holds
    ''' text, i.e. a replacement is attached. Len of an empty or Nothing cell value is 0, so such
    ''' rows disable it.
    ''' </summary>
    Private Sub loadPicture()
        If Not mblnStart Then
            loadPic()

            ' Enable Save own picture as ART data
            If Len(dgrFiles.Item(6, dgrFiles.SelectedRows.Item(0).Index).Value) > 0 Then
                btnAsART.Enabled = True
            Else
                btnAsART.Enabled = False
            End If
        End If
    End Sub
    Private Sub loadPic()
        ' Path to selected entry in datagrid of pictures

        Cursor = Cursors.WaitCursor

        mImage = Nothing
        picPreview.Visible = False

        With dgrFiles
            If .RowCount > 0 Then ' Is something in list?
                ' Repaints the grid before the preview is rebuilt, so the new selection is drawn
                ' first.
                dgrFiles.Refresh()

                btnPic.Enabled = True

                ' A non-empty column 3 means a replacement picture is set; it is shown from its
                ' file path instead of decoding the ART data.
                If Len(.Item(3, .SelectedRows.Item(0).Index).Value) > 0 Then
                    ' Is own picture set
                    picPreview.ImageLocation = IO.Path.GetFullPath(.Item(3, .SelectedRows.Item(0).Index).Value)
                    mImage = picPreview.Image

                    ' Shows the expected dimensions from columns 4 and 5, e.g. "Size: 64x32".
                    lblStatus.Text = "Size: " & .Item(4, .SelectedRows.Item(0).Index).Value & "x" & .Item(5, .SelectedRows.Item(0).Index).Value

                    btnUnset.Enabled = True
                Else
                    ' Show original art-(raw-)picture in picturebox
                    Try
                        ' The row comes from SelectedCells here. Any decoding error is swallowed,
                        ' so a failure leaves mImage as Nothing and the placeholder branch below
                        ' runs.
                        mImage = returnARTImage(.Item(1, .SelectedCells.Item(0).RowIndex).Value, False, True)
                    Catch
                    End Try

                    ' With no image, the preview becomes an empty 128x128 box and the status
                    ' reports the missing width entry.
                    If IsNothing(mImage) Then
                        picPreview.ImageLocation = Nothing
                        picPreview.Image = Nothing
                        picPreview.Height = 128
                        picPreview.Width = 128

                        writeStatus("No entry in width.txt", "", 0, 0)
                    Else
                        picPreview.Image = mImage
                    End If

                    btnUnset.Enabled = False
                End If
            Else
                ' An empty grid leaves nothing to act on, so all four action buttons are turned
                ' off.
                btnSaveART.Enabled = False ' Disable Save ART data
                btnAsART.Enabled = False ' Disable Save own pic data
                btnPic.Enabled = False ' Disable Set own pic
                btnUnset.Enabled = False ' Disable Unset own pic
            End If
        End With

        picPreview.Visible = True

        Cursor = Cursors.Default
    End Sub
#End Region

#Region " Save picture "
    ''' <summary>
    ''' Decodes the selected entry's ART data and saves it in the format chosen by the extension.
    ''' The default name is the last path segment of column 1 without ".art"; slashes are normalised
    ''' first, so "icons/main/back.art" gives "back". Any exception, including no selected row, ends
    ''' in the "select an image" message.
    ''' </summary>
    Private Sub btnSaveART_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveART.Click
        ' Save ART data as png, etc.
        Dim sfndLayout As New SaveFileDialog, strArray() As String, strArtFile As String = dgrFiles.Item(1, dgrFiles.SelectedRows.Item(0).Index).Value
        Dim bmpArt As Bitmap
        Dim bmpFormat As ImageFormat = Imaging.ImageFormat.Png

        Try
            ' The decoded image is copied into a new Bitmap, which is what gets saved and later
            ' shown.
            bmpArt = New Bitmap(returnARTImage(strArtFile, True, False))
            strArray = Split(Replace(dgrFiles.Item(1, dgrFiles.SelectedRows.Item(0).Index).Value, "/", "\"), "\")

            With sfndLayout
                .AddExtension = True
                .FileName = Replace(strArray(UBound(strArray)), ".art", "")
                .Title = "Save ART file as ..."
                .Filter = "[PNG Format]|*.png|[JPEG Format]|*.jpg|[Bitmap Format]|*.bmp"

                If .ShowDialog = DialogResult.OK Then
                    ' Only the text after the last dot counts: "C:\out\back.jpg" gives "jpg" and
                    ' therefore JPEG. An unrecognised extension keeps the PNG default.
                    strArray = Split(.FileName, ".")

                    Dim strExtension As String
                    strExtension = strArray(UBound(strArray))

                    Select Case LCase(strExtension)
                        Case "bmp"
                            bmpFormat = Imaging.ImageFormat.Bmp
                        Case "jpg"
                            bmpFormat = Imaging.ImageFormat.Jpeg
                        Case "png"
                            bmpFormat = Imaging.ImageFormat.Png
                    End Select

                    ' Save bitmap and show it
                    bmpArt.Save(sfndLayout.FileName, bmpFormat)
                    ' The exported bitmap replaces the preview so the user sees exactly what was
                    ' written.
                    picPreview.Image = bmpArt
                Else
                    bmpArt.Dispose()
                    sfndLayout.Dispose()
                    dgrFiles.Focus()
                    Exit Sub ' SaveFileDialog cancel
                End If
            End With
        Catch
            MsgBox("Please select an image before", MsgBoxStyle.Critical)
        End Try

        dgrFiles.Focus()

        sfndLayout.Dispose()
    End Sub
#End Region

#Region " Set or remove own pictures "
    ''' <summary>
    ''' Loads a user-chosen file and accepts it only if its pixel size equals columns 4 and 5 of the
    ''' selected row. Acceptance stores the full path in column 3 and a short name in column 6.
    ''' btnAsART is then enabled by the next loadPicture call, which sees column 6 filled.
    ''' </summary>
    Private Sub btnPic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPic.Click
        Dim opfdgLayout As New OpenFileDialog, imgNewImage As Bitmap
        Dim strArray() As String = Split(dgrFiles.Item(1, dgrFiles.SelectedRows.Item(0).Index).Value, "\")

        With opfdgLayout
            .AddExtension = True
            .Title = "Set own picture ..."
            .Filter = "[PNG Format]|*.png|[JPEG Format]|*.jpg|[Bitmap Format]|*.bmp"

            If .ShowDialog = DialogResult.OK Then
                ' Nothing to do here ..
            Else
                dgrFiles.Focus()
                Exit Sub ' OpenFileDialog cancel
            End If
        End With

        Try
            ' The True argument makes the Bitmap constructor apply the file's embedded colour
            ' management.
            imgNewImage = New Bitmap(opfdgLayout.FileName, True)

            With dgrFiles
                ' VB And evaluates both comparisons. With columns 4 and 5 at 32 and 16, a 32x16
                ' image is accepted, while a 32x32 one is rejected and disposed.
                If .Item(4, dgrFiles.SelectedRows.Item(0).Index).Value = imgNewImage.Width And _
                        .Item(5, dgrFiles.SelectedRows.Item(0).Index).Value = imgNewImage.Height Then
                    picPreview.Image = imgNewImage
                    mImage = imgNewImage

                    .Item(3, dgrFiles.SelectedRows.Item(0).Index).Value = opfdgLayout.FileName
                    .Item(6, dgrFiles.SelectedRows.Item(0).Index).Value = returnShortFile(opfdgLayout.FileName)

                    btnUnset.Enabled = True
                Else
                    MsgBox("Your image does not match size of original image." & vbCrLf & "Please select another one or resize it to: " & .Item(4, dgrFiles.SelectedRows.Item(0).Index).Value & "x" & .Item(5, dgrFiles.SelectedRows.Item(0).Index).Value, MsgBoxStyle.Critical)
                    imgNewImage.Dispose()
                End If

                .Focus()
            End With
        Catch
            MsgBox("No correct image file!", MsgBoxStyle.Critical)
        End Try

        opfdgLayout.Dispose()
    End Sub
    ''' <summary>
    ''' Emptying columns 3 and 6 makes loadPic fall back to the decoded ART image and disable
    ''' btnUnset again.
    ''' </summary>
    Private Sub btnUnset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnset.Click
        ' Remove own picture
        With dgrFiles
            .Item(3, dgrFiles.SelectedRows.Item(0).Index).Value = ""
            .Item(6, dgrFiles.SelectedRows.Item(0).Index).Value = ""
            loadPic()

            .Focus()
        End With
    End Sub
    ''' <summary>
    ''' Converts whatever bitmap picPreview currently shows with returnRAWData and writes the bytes
    ''' to the chosen file. Both filter choices receive the same bytes; only the file name differs.
    ''' </summary>
    Private Sub btnAsART_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAsART.Click
        ' Save own picture as ART data (RAW format)
        Dim bmpImage As Bitmap = picPreview.Image, sfndLayout As New SaveFileDialog
        Dim strArray() As String

        With dgrFiles
            strArray = Split(Replace(.Item(1, dgrFiles.SelectedRows.Item(0).Index).Value, "/", "\"), "\")
        End With

        With sfndLayout
            .AddExtension = True

            .FileName = Replace(strArray(UBound(strArray)), ".art", "")
            .Title = "Save file ..."
            .Filter = "[ART file]|*.art|[RAW data format - 16bppRgb565]|*.raw"

            If .ShowDialog = DialogResult.OK Then
                strArray = Split(.FileName, ".")

                ' Append is False, so an existing file is overwritten rather than extended.
                My.Computer.FileSystem.WriteAllBytes(.FileName, returnRAWData(bmpImage, False), False)

            Else
                sfndLayout.Dispose()
                dgrFiles.Focus()
                Exit Sub ' SaveFileDialog cancel
            End If
        End With

        dgrFiles.Focus()

        sfndLayout.Dispose()
    End Sub
#End Region
End Class
