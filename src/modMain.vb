' Shared state and helpers for a Windows Forms editor of the INI files under gstrPath\data\sys\mmi
' and of the .art pictures under gstrPath\data. loadForm swaps child forms into frmMain.tblMain
' and hides the form it showed last, so IniForm must run before the first loadForm. An INI file
' goes from loadCombo and loadConfigFiles through refreshGrid and readINI into
' frmConfig.dgrConfig, and back out through writeINI or WriteXMLData. Pictures are listed by
' fillIconGrid in frmIcons.dgrFiles. Own pictures are matched to rows through the XML named by
' gstrFile, saved by WriteXMLPicSetting or WriteXMLTheme, and written back as .art data by
' getOwnImages. Every XML key is a grid name upper-cased, with "...", backslashes and dots
' removed.
Option Explicit On

Module modMain

    ''' <summary>
    ''' Root folder of the unpacked files. INI files are read from gstrPath\data\sys\mmi and .art
    ''' pictures are searched below it.
    ''' </summary>
    Public gstrPath As String
    Public gstrTC300 As String = My.Settings.TC300Path
    Public gblnLoadC As Boolean = True
    ''' <summary>
    ''' Path of the picture settings or theme XML that returnXMLNode loads on every lookup. When it
    ''' contains ".theme.xml", its folder is put in front of each stored OWNPIC path.
    ''' </summary>
    Public gstrFile As Object = ""

    ''' <summary>
    ''' The form that loadForm showed last, hidden by the next loadForm call; it is Nothing until
    ''' IniForm runs, and loadForm would then throw on Hide.
    ''' </summary>
    Private frmTemp As Form

    ''' <summary>
    ''' Seeds frmTemp so that the first loadForm has a form to hide.
    ''' </summary>
    Public Sub IniForm()

        frmTemp = frmTemp1

    End Sub

    ''' <summary>
    ''' Embeds frmSrc as a borderless child that fills objTarget, shows it in front and records it
    ''' in frmTemp. Calling it again with the form already shown hides that form and shows it again.
    ''' </summary>
    Public Sub loadForm(ByVal frmSrc As Form, ByVal objTarget As Object)

        frmMain.Cursor = Cursors.WaitCursor

        With frmSrc
            .ControlBox = False
            .Dock = System.Windows.Forms.DockStyle.Fill
            .MaximizeBox = False
            .MinimizeBox = False
            ' A Windows Forms form must stop being top-level before it can be added to another
            ' control's Controls collection; Add throws otherwise.
            .TopLevel = False
            .FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
            objTarget.Controls.Add(frmSrc)
            ' The old form is hidden first, so the table never lays out two forms at once (under
            ' Mono, showing a form that the table had squeezed to no height never ends).
            frmTemp.Hide()
            .Show()
            .BringToFront()
            .Refresh()
        End With

        ' Only after the new form is shown does it become the one that the next call hides.
        frmTemp = frmSrc

        frmMain.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Reads three hex pairs at character positions 3, 5 and 7 and skips the first two characters.
    ''' Example: "0xFF8000" gives FF, 80, 00, so {255, 128, 0}. A slot stays 0 when the string ends
    ''' early. A lone trailing digit is read as one hex digit, and a non-hex pair throws
    ''' FormatException to the caller.
    ''' </summary>
    Public Function HEXtoRGB(ByVal strHex As String) As Integer()

        Dim s As Long
        Dim intRGB(2) As Integer
        Dim r As Integer = 0
        Dim strChar As String = ""

        Dim dTemp As Byte
        For s = 0 To Len(strHex)
            strChar = Mid(strHex, s + 3, 2)
            If Len(strChar) > 0 Then
                dTemp = Convert.ToByte(strChar, 16)
                intRGB(r) = dTemp
                r = r + 1
            End If
            ' Together with the Next this moves s by 2, so the pair read advances one byte each
            ' pass; after three bytes the loop stops.
            s = s + 1
            If r > 2 Then Exit For
        Next

        Return intRGB

    End Function

    ''' <summary>
    ''' With blnAsHex False (the default) it decodes hex text into characters, and with True it
    ''' encodes text into the "8000" form that the first branch reads back. Chr maps bytes above 127
    ''' through the system ANSI code page.
    ''' </summary>
    Public Function ShowHexOrAscii(ByVal strValue As Object, Optional ByVal blnAsHex As Object = False) As String

        Dim s As Long
        Dim sRet As String = ""
        Dim sChar As Object
        Dim strTemp As String = ""

        ' Any exception, such as a non-hex pair, ends the decode silently and returns the
        ' characters gathered so far.
        Try
            If Not blnAsHex Then
                ' Reads 16-bit units, low byte first, after a "8000" prefix. Example:
                ' "800000410042" becomes strTemp "00410042". The pairs at positions 3 and 7 are
                ' "41" and "42", so the result is "AB", and the "00" high bytes are dropped.
                If Mid(strValue, 1, 6) = "800000" Then
                    strValue = Mid(strValue, 3)
                    strTemp = Mid(strValue, 3)
                    Dim dTemp As Byte
                    ' The To bound is evaluated once, so strValue can be reused as the pair
                    ' buffer. With the extra s + 1 the step is 4, one 16-bit unit per pass.
                    For s = 0 To Len(strValue) Step 3
                        strValue = Mid(strTemp, s + 3, 2)
                        If Len(strValue) > 0 Then
                            dTemp = Convert.ToByte(strValue, 16)
                            sRet = sRet & Chr(dTemp)
                        End If
                        s = s + 1
                    Next
                Else
                    ' A value with the marker embedded is decoded from just after the marker.
                    ' strValue starts 7 characters into the marker, and strTemp drops two more.
                    ' The pairs at offsets 0, 4, 8… of the text after the marker are therefore
                    ' taken as characters.
                    If InStr(strValue, "E6D69642C00") Then

                        strValue = Mid(strValue, InStr(strValue, "E6D69642C00") + 7)
                        strTemp = Mid(strValue, 3)
                        Dim dTemp As Byte
                        For s = 0 To Len(strValue) Step 3
                            strValue = Mid(strTemp, s + 3, 2)
                            If Len(strValue) > 0 Then
                                dTemp = Convert.ToByte(strValue, 16)
                                sRet = sRet & Chr(dTemp)
                            End If
                            s = s + 1
                        Next
                    Else
                        ' Plain hex: consecutive pairs from the start, s stepping by 2. Example:
                        ' "4142" gives "AB".
                        strTemp = Mid(strValue, 1)
                        Dim dTemp As Byte
                        For s = 0 To Len(strValue)
                            strValue = Mid(strTemp, s + 1, 2)
                            If Len(strValue) > 0 Then
                                dTemp = Convert.ToByte(strValue, 16)
                                sRet = sRet & Chr(dTemp)
                            End If
                            s = s + 1
                        Next
                    End If
                End If
            Else
                ' Each character becomes "00" plus its hex code, so "AB" gives "800000410042". A
                ' code below 16 yields one hex digit, and the later decode then reads shifted
                ' pairs.
                For s = 1 To Len(strValue)
                    sChar = Mid(strValue, s, 1)
                    sRet = sRet & "00" & Hex(Asc(sChar))
                Next
                sRet = "8000" & sRet
            End If
        Catch
        End Try

        Return sRet

    End Function

    ''' <summary>
    ''' Loads an INI file into frmConfig.dgrConfig, one row per line. Column 0 holds the key, column
    ''' 1 the shown value, column 2 the raw hex of name-type keys and column 3 a hint or colour
    ''' swatch. The grid is hidden while it fills. A missing file throws from the StreamReader
    ''' before anything is cleared.
    ''' </summary>
    Public Sub readINI(ByVal strFile As String)

        Dim sra As New System.IO.StreamReader(strFile)
        Dim s As String = "abc"
        Dim intCount As Integer = 0

        Cursor.Current = Cursors.WaitCursor

        With frmConfig.dgrConfig
            ' Binding a new DataTable and then Nothing empties the grid, so row intCount - 1 is
            ' always the row just added.
            .DataSource = New DataTable
            .Refresh()
            .DataSource = Nothing
            .Refresh()
            .Visible = False
            ' Write file contents to table
            Try ' Read until end of file
                Do Until sra.EndOfStream
                    ' Lets the window repaint and show the status text during long files.
                    Application.DoEvents()
                    s = sra.ReadLine() ' Read one line
                    ' Write one line to table
                    intCount = intCount + 1
                    .Rows.Add()
                    Dim strItems As String()
                    ' Only the text up to a second "=" is kept as the value. An empty line yields
                    ' one empty item, so it becomes a row with an empty key, which writeINI and
                    ' WriteXMLData skip.
                    strItems = Split(s, "=")
                    .Item(0, intCount - 1).Value = strItems(0)
                    If strItems.Length > 1 Then
                        ' Name-type keys keep the raw hex in column 2, which writeINI prefers, and
                        ' show the decoded text in column 1.
                        If checkName(strItems(0)) Then
                            .Item(2, intCount - 1).Value = strItems(1)
                            strItems(1) = ShowHexOrAscii(strItems(1))
                        End If
                        .Item(1, intCount - 1).Value = strItems(1)
                        If strItems(1) = "0" Or strItems(1) = "1" Then
                            .Item(3, intCount - 1).Value = "Normally 0 = no and 1 = yes"
                        End If
                    End If
                    ' A key containing "[" is treated as a section header: greyed and read-only in
                    ' all four columns.
                    If InStr(strItems(0), "[") Then ' Particular structure
                        For r = 0 To 3
                            .Item(r, intCount - 1).Style.BackColor = Color.Silver
                            .Item(r, intCount - 1).ReadOnly = True
                        Next
                    End If
                    ' For keys containing "cale" or "Colour" with a shown value longer than 2
                    ' characters, column 3 is painted with HEXtoRGB of that value. A bad hex value
                    ' throws into the Catch and ends the read.
                    If InStr(strItems(0), "cale") Or InStr(strItems(0), "Colour") Then
                        If Len(.Item(1, intCount - 1).Value) > 2 Then
                            Dim rgb As Integer()
                            rgb = HEXtoRGB(.Item(1, intCount - 1).Value)
                            .Item(3, intCount - 1).Style.BackColor = Color.FromArgb(255, rgb(0), rgb(1), rgb(2))
                        End If
                    End If
                    frmMain.lblStatus.Text = "Please wait - read value " & "[" & intCount & "] ..."
                Loop
            Catch
                ' Failed to write file to table
            End Try
            frmMain.Refresh()
            .Visible = True
            .AutoResizeColumns()
        End With

        ' Done, close stream reader
        sra.Close()

        sra = Nothing

        frmMain.lblStatus.Text = " "
        frmMain.Refresh()

        ' Sets the cursor to AppStarting, not Default, after the load.
        Cursor.Current = Cursors.AppStarting

    End Sub

    ''' <summary>
    ''' Exports the grid as UTF-16 XML: one Parameter element per row with a key. The key is the
    ''' attribute name and the value is the raw hex when column 2 has one, else the shown value. The
    ''' file is overwritten.
    ''' </summary>
    Public Sub WriteXMLData(ByVal strFile As String)

        Dim uni As New System.Text.UnicodeEncoding
        Dim j As Integer = 1

        With New System.Xml.XmlTextWriter(strFile, uni)
            .Formatting = System.Xml.Formatting.Indented
            .Indentation = 4
            .WriteStartDocument()
            .WriteStartElement("Settings")
            For j = 1 To frmConfig.dgrConfig.Rows.Count
                If Len((frmConfig.dgrConfig.Item(0, j - 1).Value)) > 0 Then
                    .WriteStartElement("Parameter")
                    .WriteAttributeString(frmConfig.dgrConfig.Item(0, j - 1).Value, IIf(Len(frmConfig.dgrConfig.Item(2, j - 1).Value) > 0, frmConfig.dgrConfig.Item(2, j - 1).Value, frmConfig.dgrConfig.Item(1, j - 1).Value))
                    .WriteAttributeString("Enable", True)
                    ' IsByte is written as True exactly when the value came from column 2, the raw
                    ' hex of a name-type key.
                    .WriteAttributeString("IsByte", IIf(Len(frmConfig.dgrConfig.Item(2, j - 1).Value) > 0, True, False))
                    .WriteEndElement()
                End If
            Next
            .WriteEndElement()
            .Close()
        End With
        MsgBox("Done. File has been created.", MsgBoxStyle.Information)

    End Sub

    ''' <summary>
    ''' Decides whether a key's value is hex-encoded text that readINI should decode. Each later
    ''' test overrides the earlier ones, and the result is False when none match.
    ''' </summary>
    Public Function checkName(ByVal strValue As String) As Boolean

        If InStr(UCase(strValue), "_NAME") Then checkName = True
        If InStr(UCase(strValue), "MAILBOXNAME") Then checkName = True
        If InStr(UCase(strValue), "EMAILADDRESS") Then checkName = True
        If InStr(UCase(strValue), "ALARMNAME") Then checkName = True
        If InStr(UCase(strValue), "RINGERNAME") Then checkName = True
        If InStr(UCase(strValue), "SMSNAME") Then checkName = True
        ' These four tests are case-sensitive on the original key. Example: "SMSTONE" is set True
        ' by "SMS" and then False by "SMST".
        If InStr(strValue, "SMS") Then checkName = True
        If InStr(strValue, "SMST") Then checkName = False
        If InStr(strValue, "ALARM") Then checkName = True
        If InStr(strValue, "RINGER") Then checkName = True

        ' The exclusions run last, so they win over every match above. Example: "USER_NAME" first
        ' matches "_NAME" and ends False.
        If InStr(UCase(strValue), "USER_NAME") Then checkName = False
        If InStr(UCase(strValue), "DISPLAY_NAME") Then checkName = False
        If InStr(UCase(strValue), "AUTH_NAME") Then checkName = False
        If InStr(UCase(strValue), "ASCII_NAME") Then checkName = False
        If InStr(UCase(strValue), "DOMAIN_NAME") Then checkName = False
        If InStr(UCase(strValue), "AUTHEN_NAME") Then checkName = False

    End Function

    ''' <summary>
    ''' When the saved-configuration menu item is checked and a copy exists in output under the
    ''' program folder, that copy is read. Otherwise the file under gstrPath\data\sys\mmi is read.
    ''' </summary>
    Public Sub refreshGrid(ByVal strWhat As String)

        Application.UseWaitCursor = True
        If frmMain.mnuConfigSaved.CheckState = CheckState.Checked And _
            My.Computer.FileSystem.FileExists(Application.StartupPath & "\output\" & strWhat) Then
            readINI(Application.StartupPath & "\output\" & strWhat)
        Else
            readINI(gstrPath & "\data\sys\mmi\" & strWhat)
        End If
        Application.UseWaitCursor = False

    End Sub

    ''' <summary>
    ''' Fills frmConfig.cboFiles with the .ini file names in gstrPath\data\sys\mmi and empties the
    ''' grid. When the folder is missing, GetFiles throws before Clear, so the combo keeps its old
    ''' items.
    ''' </summary>
    Public Sub loadCombo()

        Try
            Dim objInfo As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(gstrPath & "\data\sys\mmi\")
            Dim objFiles As System.IO.FileInfo() = objInfo.GetFiles("*.ini")
            frmConfig.cboFiles.Items.Clear()
            frmConfig.cboFiles.Refresh()
            For Each objFile As System.IO.FileInfo In objFiles
                frmConfig.cboFiles.Items.Add(objFile.Name)
            Next
            With frmConfig.dgrConfig
                .DataSource = New DataTable
                .Refresh()
                .DataSource = Nothing
                .Refresh()
            End With
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the INI text from the grid and overwrites strFile. Header rows are written alone,
    ''' other rows as key=value with CRLF line ends, and rows with an empty key are dropped.
    ''' </summary>
    Public Sub writeINI(ByVal strFile As String)

        Dim sContents As String = ""
        Dim strValue As String = ""

        With frmConfig.dgrConfig
            For j = 1 To .Rows.Count
                If Len(.Item(0, j - 1).Value) > 0 Then
                    ' Same "[" test as readINI, so header rows go back out without "=".
                    If InStr(.Item(0, j - 1).Value, "[") Then
                        sContents = sContents & .Item(0, j - 1).Value & vbCrLf
                    Else
                        ' The raw hex in column 2 is written back instead of the decoded text, so
                        ' name-type values keep their stored form.
                        If Len(.Item(2, j - 1).Value) > 0 Then
                            strValue = .Item(2, j - 1).Value
                        Else
                            strValue = .Item(1, j - 1).Value
                        End If
                        sContents = sContents & .Item(0, j - 1).Value & "=" & strValue & vbCrLf
                    End If
                End If
            Next
        End With

        My.Computer.FileSystem.WriteAllText(strFile, sContents, False)
        MsgBox("File as been saved.", MsgBoxStyle.Information)

    End Sub

    ''' <summary>
    ''' Every .art path under gstrPath, searched through all subfolders.
    ''' </summary>
    Public Function fillFileGrid()

        Return My.Computer.FileSystem.GetFiles(gstrPath, FileIO.SearchOption.SearchAllSubDirectories, "*.art")

    End Function

    ''' <summary>
    ''' Lists every .art file under gstrPath\data in frmIcons.dgrFiles, sorted by the shortened name
    ''' in column 0, and selects the first cell.
    ''' </summary>
    Public Sub fillIconGrid()

        Cursor.Current = Cursors.WaitCursor

        Dim files As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(gstrPath & "\data", FileIO.SearchOption.SearchAllSubDirectories, "*.art")
        Dim table As New DataTable
        With frmIcons.dgrFiles
            ' Binding a table and then Nothing removes the rows of an earlier listing.
            .DataSource = table
            .DataSource = Nothing
            .Refresh()
        End With
        With frmIcons.dgrFiles
            ' The loop runs one index past the end. The extra lookup throws, is caught and leaves
            ' an empty row, which the RemoveAt after the loop removes.
            For i As Integer = 0 To files.Count
                .Rows.Add()
                Try
                    .Item(1, i).Value = files(i).ToString
                    ' Column 1 keeps the full path. Column 0 shows it with "\" separators and the
                    ' firmware root replaced by "...", and this text also forms the XML node names.
                    .Item(0, i).Value = Replace(Replace(files(i).ToString, "/", "\"), Replace(gstrPath, "/", "\"), "...")
                Catch
                End Try
            Next
            .Refresh()
            .Rows.RemoveAt(.Rows.Count - 1)
            Cursor.Current = Cursors.AppStarting
            Try
                ' Sorting or selecting fails when there are no rows; that is swallowed.
                .Sort(.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
                .Item(0, 0).Selected = True
            Catch
            End Try
        End With

    End Sub

    ''' <summary>
    ''' Saves the own-picture mapping as UTF-16 XML, by default output\ownpics.xml under the program
    ''' folder. Only rows with a picture in column 3 are written, keeping its path as given, with
    ''' its width and height.
    ''' </summary>
    Public Sub WriteXMLPicSetting(Optional ByVal strFile As String = "")

        Dim j As Integer = 1
        Dim uni As New System.Text.UnicodeEncoding

        If Len(strFile) = 0 Then strFile = Application.StartupPath & "\output\ownpics.xml"

        With New System.Xml.XmlTextWriter(strFile, uni)
            .Formatting = System.Xml.Formatting.Indented
            .Indentation = 4
            .WriteStartDocument()
            .WriteStartElement("OWN_PICS")
            For j = 1 To frmIcons.dgrFiles.Rows.Count
                If Len(frmIcons.dgrFiles.Item(3, j - 1).Value) > 0 Then
                    ' Element name as the key: "...\data\sys\a.art" becomes "DATASYSAART".
                    ' loadOWNPicSettings and getOwnImages rebuild the same key, so the three must
                    ' change together.
                    .WriteStartElement(Replace(Replace(Replace(UCase(frmIcons.dgrFiles.Item(0, j - 1).Value), "...", ""), "\", ""), ".", ""))
                    .WriteAttributeString("OWNPIC", frmIcons.dgrFiles.Item(3, j - 1).Value)
                    .WriteAttributeString("SIZE_W", frmIcons.dgrFiles.Item(4, j - 1).Value)
                    .WriteAttributeString("SIZE_H", frmIcons.dgrFiles.Item(5, j - 1).Value)
                    .WriteEndElement()
                End If
            Next
            .WriteEndElement()
            .Close()
        End With
        MsgBox("Settings have been saved.", MsgBoxStyle.Information)

    End Sub

    ''' <summary>
    ''' Like WriteXMLPicSetting, but each own picture is also copied into a folder beside the theme
    ''' file, named after that file, and OWNPIC is stored relative to the theme's folder.
    ''' </summary>
    Public Sub WriteXMLTheme(Optional ByVal strThemeName As String = "")

        Dim j As Integer = 1
        Dim uni As New System.Text.UnicodeEncoding
        Dim intMaxData As Integer = 0
        Dim i As Integer, x As Integer
        Dim strShort As String = ""
        Dim strFullDir As String = ""
        Dim strICOPicCurrent As String = ""

        If Len(strThemeName) = 0 Then strThemeName = Application.StartupPath & "\output\MyTheme.theme.xml"

        ' Example: "C:\out\MyTheme.theme.xml" gives strICOPath "C:\out\" and, after the next
        ' Replace, strICOName "MyTheme". Any other dots are also removed from the name.
        Dim strTheme As String() = Split(Replace(strThemeName, "/", "\"), "\")
        Dim strICOPath As String = ""
        Dim strICODir As String = ""
        Dim strICOName As String = strTheme(UBound(strTheme))

        With New System.Xml.XmlTextWriter(strThemeName, uni)

            For i = 0 To UBound(strTheme) - 1
                strICOPath = strICOPath & strTheme(i) & "\"
            Next

            strICOName = Replace(Replace(strICOName, ".theme.xml", ""), ".", "")

            .Formatting = System.Xml.Formatting.Indented
            .Indentation = 4
            .WriteStartDocument()
            .WriteStartElement("OWN_PICS")

            For j = 1 To frmIcons.dgrFiles.Rows.Count
                If Len(frmIcons.dgrFiles.Item(3, j - 1).Value) > 0 Then

                    strICOPicCurrent = ""
                    strICODir = ""
                    intMaxData = 0
                    Dim strDir As String() = Split(Replace(frmIcons.dgrFiles.Item(3, j - 1).Value, "/", "\"), "\")
                    ' Keeps the last "data" segment, matched case-sensitively. With none,
                    ' intMaxData stays 0 and the whole path, drive included, is appended.
                    For y = 0 To UBound(strDir)
                        If strDir(y) = "data" Then intMaxData = y
                    Next
                    For i = 0 + intMaxData To UBound(strDir)
                        strICOPicCurrent = strICOPicCurrent & "\" & strDir(i)
                        If i < UBound(strDir) Then strICODir = strICODir & "\" & strDir(i)
                    Next
                    ' Example: "D:\pics\data\sys\logo.bmp" is copied to
                    ' "C:\out\MyTheme\data\sys\logo.bmp", overwriting, and the folders are created
                    ' first.
                    If Not My.Computer.FileSystem.DirectoryExists(strICOPath & strICOName & strICODir) Then
                        My.Computer.FileSystem.CreateDirectory(strICOPath & strICOName & strICODir)
                    End If
                    My.Computer.FileSystem.CopyFile(frmIcons.dgrFiles.Item(3, j - 1).Value, strICOPath & strICOName & strICOPicCurrent, True)

                    .WriteStartElement(Replace(Replace(Replace(UCase(frmIcons.dgrFiles.Item(0, j - 1).Value), "...", ""), "\", ""), ".", ""))
                    ' Stored as "MyTheme\data\sys\logo.bmp". loadOWNPicSettings adds the theme
                    ' file's folder back when it reads the file.
                    .WriteAttributeString("OWNPIC", strICOName & strICOPicCurrent)
                    .WriteAttributeString("SIZE_W", frmIcons.dgrFiles.Item(4, j - 1).Value)
                    .WriteAttributeString("SIZE_H", frmIcons.dgrFiles.Item(5, j - 1).Value)
                    .WriteEndElement()

                End If
            Next

            .WriteEndElement()
            .Close()

        End With

        MsgBox("Theme has been saved.", MsgBoxStyle.Information)

    End Sub

    ''' <summary>
    ''' Returns {OWNPIC, SIZE_W, SIZE_H} of the element named strNode in the gstrFile XML. The file
    ''' is loaded again on every call, and Load throws to the caller when it cannot be read. Entries
    ''' stay Nothing when no element matches or an attribute is missing.
    ''' </summary>
    Private Function returnXMLNode(ByVal strNode As String) As String()

        Dim rec As String() = New String(2) {}
        Dim xmlDoc As New Xml.XmlDocument
        ' With no resolver, external DTDs and entities are not fetched while loading.
        xmlDoc.XmlResolver = Nothing
        xmlDoc.Load(gstrFile)
        Dim xmlRead As New Xml.XmlNodeReader(xmlDoc)

        While xmlRead.Read()
            Select Case xmlRead.NodeType
                Case Xml.XmlNodeType.Element
                    ' Every element is visited, so with duplicate names the last one wins.
                    If xmlRead.Name = strNode Then
                        rec(0) = xmlRead.GetAttribute("OWNPIC")
                        rec(1) = xmlRead.GetAttribute("SIZE_W")
                        rec(2) = xmlRead.GetAttribute("SIZE_H")
                    End If
            End Select
        End While

        Console.WriteLine(strNode & " - " & rec(0))
        returnXMLNode = rec
        xmlDoc = Nothing

    End Function

    ''' <summary>
    ''' Fills columns 2 to 6 of each picture row from the gstrFile XML, using the key that
    ''' WriteXMLPicSetting writes.
    ''' </summary>
    Public Sub loadOWNPicSettings()

        Dim strFileName As String() = Split(Replace(gstrFile, "/", "\"), "\")
        Dim strXMLNodes As String()
        Dim strDirName As String = ""
        ' For a theme file the stored paths are relative, so the theme's folder, with a trailing
        ' "\", is put in front. For other files strDirName stays empty and the path is used as
        ' stored.
        If InStr(gstrFile, ".theme.xml") Then
            Dim i As Integer = 0
            For i = 0 To UBound(strFileName) - 1
                strDirName = strDirName & strFileName(i) & "\"
            Next
        End If

        With frmIcons.dgrFiles
            For j = 1 To .Rows.Count
                Dim s As String
                s = Replace(Replace(Replace(UCase(.Item(0, j - 1).Value), "...", ""), "\", ""), ".", "")
                strXMLNodes = returnXMLNode(s)
                ' Rows without an entry keep whatever they already show.
                If Not IsNothing(strXMLNodes(0)) Then
                    If My.Computer.FileSystem.FileExists(strDirName & strXMLNodes(0)) Then
                        .Item(2, j - 1).Value = "Size: " & strXMLNodes(1) & "x" & strXMLNodes(2)
                        .Item(3, j - 1).Value = strDirName & strXMLNodes(0)
                        .Item(4, j - 1).Value = strXMLNodes(1)
                        .Item(5, j - 1).Value = strXMLNodes(2)
                        .Item(6, j - 1).Value = returnShortFile(strDirName & strXMLNodes(0))
                    Else
                        ' Rows whose picture is missing on disk have the status set and the old
                        ' mapping cleared.
                        .Item(2, j - 1).Value = "File does not exist in theme: " & returnShortFile(strXMLNodes(0))
                        .Item(3, j - 1).Value = ""
                        .Item(4, j - 1).Value = ""
                        .Item(5, j - 1).Value = ""
                        .Item(6, j - 1).Value = ""
                    End If
                End If
            Next
            .Refresh()
        End With

    End Sub

    ''' <summary>
    ''' Shortens a path to its last three segments behind "...": "C:\a\b\c.bmp" gives
    ''' "...\a\b\c.bmp" and "a\b.bmp" stays "a\b.bmp". Returns Nothing for an empty string. The path
    ''' needs at least one backslash or slash; "/" is read as "\".
    ''' </summary>
    Public Function returnShortFile(ByVal strFile As String) As String

        Dim shortFile As String = ""
        Dim intMode As Short

        If Len(strFile) = 0 Then Return Nothing

        Dim strTemp As String() = Split(Replace(strFile, "/", "\"), "\")
        intMode = 0
        If UBound(strTemp) > 1 Then
            intMode = 2
        Else
            intMode = 1
        End If
        For j As Integer = UBound(strTemp) - intMode To UBound(strTemp)
            shortFile = shortFile & "\" & strTemp(j)
        Next
        If intMode = 2 Then
            shortFile = "..." & shortFile
        End If
        ' Only the two-segment case starts with "\"; the "..." form is left as built.
        If Mid(shortFile, 1, 1) = "\" Then
            shortFile = Mid(shortFile, 2, Len(shortFile) - 1)
        End If

        Return shortFile

    End Function

    ''' <summary>
    ''' Converts every listed .art file into the image format set in My.Settings.ImageFormat. Files
    ''' go to a folder named after getImageVersion inside the chosen folder, keeping the folder
    ''' structure from "data" on. Each file that cannot be saved leaves an empty marker file and is
    ''' counted as skipped.
    ''' </summary>
    Public Sub convertARTTo()

        Dim fld As New FolderBrowserDialog

        With fld
            .Description = "Please choose your output folder:"
            .SelectedPath = Application.StartupPath
            .ShowNewFolderButton = True

            Dim bmpPic As Bitmap
            Dim i, intFilesSkipped As Integer
            Dim sPic, strFilePath As String
            Dim sFormat As System.Drawing.Imaging.ImageFormat
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                Application.UseWaitCursor = True

                ' frmTemp1 stands in the main table while the grid is hidden and the files are
                ' converted; frmIcons is shown again at the end.
                loadForm(frmTemp1, frmMain.tblMain)

                With frmIcons.dgrFiles

                    .Visible = False

                    intFilesSkipped = 0

                    sPic = ""

                    strFilePath = fld.SelectedPath & "\" & getImageVersion()
                    ' Create vorlage ordner
                    If Not My.Computer.FileSystem.DirectoryExists(strFilePath) Then
                        My.Computer.FileSystem.CreateDirectory(strFilePath)
                    End If

                    ' Process files
                    frmMain.prbMain.Maximum = .RowCount
                    ' The row count is read on every pass, so rows must not change during the
                    ' conversion.
                    i = 0
                    Do While i <> .RowCount
                        Application.DoEvents()
                        bmpPic = returnARTImage(.Item(1, i).Value, True, True)

                        sFormat = Imaging.ImageFormat.Png
                        ' Png is used for any setting other than "bmp" or "jpg".
                        Select Case My.Settings.ImageFormat
                            Case "bmp" : sFormat = Imaging.ImageFormat.Bmp
                            Case "jpg" : sFormat = Imaging.ImageFormat.Jpeg
                            Case "png" : sFormat = Imaging.ImageFormat.Png
                        End Select

                        ' The path from the first "data" on, minus ".art": "C:\fw\data\x.art" (16
                        ' characters, "data" at 7) gives length 16 - 7 - 3 = 6, so "data\x". With
                        ' no "data", Mid gets start 0 and throws outside the Try.
                        sPic = Mid(.Item(1, i).Value, InStr(.Item(1, i).Value, "data"), Len(.Item(1, i).Value) - InStr(.Item(1, i).Value, "data") - 3)

                        ' create ordner (strukture)
                        Dim strFolder As String() = Split(Replace(sPic, "/", "\"), "\")
                        Dim strTempFolder As String = ""
                        ' Creates each folder level of the relative path below the version folder,
                        ' skipping the file name.
                        For k As Integer = 0 To UBound(strFolder) - 1
                            strTempFolder = strTempFolder & strFolder(k) & "\"
                            If Not My.Computer.FileSystem.DirectoryExists(strFilePath & "\" & strTempFolder) Then
                                My.Computer.FileSystem.CreateDirectory(strFilePath & "\" & strTempFolder)
                            End If
                        Next

                        ' When width.txt has no entry, returnARTImage gives Nothing and Save
                        ' throws, which leads to the marker file and the skip count.
                        Try
                            frmMain.lblStatus.Text = " Saving of: " & sPic & "." & My.Settings.ImageFormat & " "
                            bmpPic.Save(IO.Path.GetFullPath(strFilePath & "\" & sPic & "." & My.Settings.ImageFormat), sFormat)
                            bmpPic.Dispose()
                        Catch
                            ' no width.txt in output
                            My.Computer.FileSystem.WriteAllText(strFilePath & "\" & sPic & "." & My.Settings.ImageFormat & ".no_width_in_txt", String.Empty, False)
                            intFilesSkipped = intFilesSkipped + 1
                        End Try
                        frmMain.prbMain.Visible = True
                        ' Set before i grows, so the bar ends at RowCount - 1.
                        frmMain.prbMain.Value = i
                        i = i + 1
                    Loop

                    If MsgBox("Files have been saved!" & vbCrLf & _
                              "Skipped files because of missing entry in width.txt: " & intFilesSkipped & vbCrLf & vbCrLf & _
                        "Do you want to open output folder?" _
                        , MsgBoxStyle.Information Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                        Dim p As New System.Diagnostics.ProcessStartInfo("explorer")
                        p.Arguments = IO.Path.GetFullPath(strFilePath)
                        System.Diagnostics.Process.Start(p)
                    End If

                    frmMain.prbMain.Visible = False
                    frmMain.lblStatus.Text = ""

                    .Visible = True

                End With

                loadForm(frmIcons, frmMain.tblMain)

            End If

            ' Restores the progress bar's default range, whether or not the dialog was confirmed.
            frmMain.prbMain.Maximum = 100
            .Dispose()
        End With        ' Open folderbrowserdialog

        Application.UseWaitCursor = False

    End Sub

    ''' <summary>
    ''' Keeps the non-zero bytes of block1.bin as characters (the last byte is not read) and returns
    ''' the text from the 8th character up to ".img". Example: "abcdefgV1.img" gives "V1". ".img"
    ''' must occur at position 8 or later, or Mid gets a negative length and throws. Before any decode,
    ''' with no block1.bin, the version is empty.
    ''' </summary>
    Public Function getImageVersion() As String

        Dim strVersion As String = ""

        If Not My.Computer.FileSystem.FileExists(Application.StartupPath & "\bin\block1.bin") Then Return strVersion
        Dim bytContent() As Byte = My.Computer.FileSystem.ReadAllBytes(Application.StartupPath & "\bin\block1.bin")
        Dim i As Long
        ' Chr maps bytes above 127 through the system ANSI code page.
        For i = 0 To UBound(bytContent) - 1
            If bytContent(i) > 0 Then
                strVersion = strVersion & Chr(bytContent(i))
            End If
        Next
        If Len(strVersion) > 0 Then
            strVersion = Mid(strVersion, 8, InStr(strVersion, ".img") - 8)
        End If
        Return strVersion

    End Function

    ''' <summary>
    ''' Opens one INI file in a fresh frmConfig. Menus stay disabled while it loads, and errors from
    ''' reading are swallowed, leaving the grid with whatever was read.
    ''' </summary>
    Public Sub loadConfigFiles(ByVal strWhat As String)

        Application.UseWaitCursor = True

        frmMain.mnuMain.Enabled = False
        frmMain.tstrCMain.Enabled = False

        ' Disposing the default instance makes the next use of frmConfig create a new form with an
        ' empty grid.
        frmConfig.Dispose()

        ' The new frmConfig is placed and shown in the table, then hidden behind frmTemp1, so the
        ' grid fills while frmTemp1 is on screen.
        loadForm(frmConfig, frmMain.tblMain)

        loadForm(frmTemp1, frmMain.tblMain)

        Try
            refreshGrid(strWhat)
        Catch

        End Try

        loadForm(frmConfig, frmMain.tblMain)
        frmMain.Enabled = True
        frmMain.mnuConfigSave.Enabled = True
        frmMain.mnuMain.Enabled = True
        frmMain.tstrCMain.Enabled = True
        frmConfig.dgrConfig.Focus()
        ' gblnLoadC is set False before the combo text is set to the loaded file.
        gblnLoadC = False
        frmConfig.cboFiles.Text = strWhat

    End Sub

    ''' <summary>
    ''' Replaces the .art file strFileName with the own picture mapped to it in the gstrFile XML.
    ''' Returns True only when a mapping exists and its picture file was found and written.
    ''' </summary>
    Public Function getOwnImages(ByVal strFileName As String, Optional ByVal blnTransp As Boolean = False) As Boolean

        Dim strTemp As String() = Split(Replace(strFileName, "/", "\"), "\")
        Dim shortFile As String = ""
        Dim strDir As String = ""
        Dim strFriendlyName As String = ""
        Dim intDir As Integer = 0

        ' The path is cut at the last "dataxx" segment, matched case-sensitively, and that segment
        ' is renamed to "data" below. A file in a "dataxx" copy thus finds the entry saved for the
        ' same path under "data".
        For i = 0 To UBound(strTemp)
            If strTemp(i) = "dataxx" Then intDir = i
        Next
        For i = 0 + intDir To UBound(strTemp)
           shortFile = shortFile & "\" & strTemp(i)
           If i < UBound(strTemp) Then strDir = strDir & "\" & strTemp(i)
        Next

        ' compare files to ranges
        strFriendlyName = Replace(Replace(Replace(UCase(Replace(shortFile, "dataxx", "data")), "...", ""), "\", ""), ".", "")
        ' Example: "C:\img\dataxx\sys\a.art" becomes "\data\sys\a.art" and then the key
        ' "DATASYSAART", the same key that WriteXMLPicSetting writes for "...\data\sys\a.art".
        Dim rec As String() = returnXMLNode(strFriendlyName)
        If Len(rec(0)) > 0 Then
            ' import own image to produkt
            Dim strThemeDir As String = ""
            Dim strFile As String() = Split(Replace(gstrFile, "/", "\"), "\")
            If InStr(gstrFile, ".theme.xml") Then
                For i = 0 To UBound(strFile) - 1
                    strThemeDir = strThemeDir & strFile(i) & "\"
                Next
            End If
            Console.WriteLine(strThemeDir & rec(0))
            ' A mapping whose picture file is missing ends without a Return, so the function gives
            ' False.
            If My.Computer.FileSystem.FileExists(strThemeDir & rec(0)) Then
                Dim bmp As New Bitmap(IO.Path.GetFullPath(strThemeDir & rec(0)))
                Dim bytIMage As Byte() = returnRAWData(bmp, blnTransp)

                ' The new data is width × height × 2 bytes. returnARTImage takes the width from
                ' width.txt by file name, so the picture must have that width to decode in
                ' straight rows.
                My.Computer.FileSystem.WriteAllBytes(strFileName, bytIMage, False)

                bmp.Dispose()
                Return True
            End If
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Decodes an .art file: raw 16-bit RGB565 pixels, low byte first, rows top to bottom. The width
    ''' is the file name's entry in width.txt beside the program, the height follows from the byte
    ''' count. Returns Nothing when width.txt has no entry. blnTransparent makes white pixels
    ''' transparent, the reverse of returnRAWData; blnStatus writes the size into the file's row.
    ''' </summary>
    Public Function returnARTImage(ByVal strFile As String, ByVal blnTransparent As Boolean, ByVal blnStatus As Boolean) As Bitmap

        ' The file name after the last separator is the key looked up in width.txt.
        Dim strName As String = Mid(strFile, InStrRev(Replace(strFile, "/", "\"), "\") + 1)
        Dim intWidth As Integer = 0

        ' Lines are "name=width", and names are trimmed and compared without case. The last match
        ' wins, and Val gives 0 for a non-numeric width, which counts as no entry. A missing
        ' width.txt throws FileNotFoundException.
        For Each strLine As String In IO.File.ReadAllLines(Application.StartupPath & "\width.txt")
            Dim strItems As String() = Split(strLine, "=")
            If strItems.Length > 1 AndAlso LCase(Trim(strItems(0))) = LCase(strName) Then intWidth = Val(strItems(1))
        Next
        If intWidth = 0 Then Return Nothing

        Dim bytData As Byte() = My.Computer.FileSystem.ReadAllBytes(strFile)
        ' Integer division drops a trailing partial row. Example: 115200 bytes at width 240 give
        ' 240 rows.
        Dim intHeight As Integer = bytData.Length \ (intWidth * 2)
        Dim bmp As New Bitmap(intWidth, intHeight)
        Dim intPixel As Integer

        For y As Integer = 0 To intHeight - 1
            For x As Integer = 0 To intWidth - 1
                intPixel = bytData((y * intWidth + x) * 2) Or (CInt(bytData((y * intWidth + x) * 2 + 1)) << 8)
                ' Each 5- or 6-bit channel is scaled to 0–255. Example: bytes 00 F8 give 0xF800,
                ' so R = 31 × 255 \ 31 = 255 and G = B = 0, which is pure red.
                bmp.SetPixel(x, y, Color.FromArgb(((intPixel >> 11) And 31) * 255 \ 31, ((intPixel >> 5) And 63) * 255 \ 63, (intPixel And 31) * 255 \ 31))
            Next
        Next
        If blnTransparent Then bmp.MakeTransparent(Color.White)
        If blnStatus Then writeStatus("Size: " & intWidth & "x" & intHeight, strFile, intWidth, intHeight)

        Return bmp

    End Function

    ''' <summary>
    ''' Encodes a picture as .art data, the reverse of returnARTImage. With blnTransp, transparent
    ''' pixels are written as white.
    ''' </summary>
    Public Function returnRAWData(ByVal bmp As Bitmap, ByVal blnTransp As Boolean) As Byte()

        Dim bytData(bmp.Width * bmp.Height * 2 - 1) As Byte
        Dim colPixel As Color
        Dim intPixel As Integer

        For y As Integer = 0 To bmp.Height - 1
            For x As Integer = 0 To bmp.Width - 1
                colPixel = bmp.GetPixel(x, y)
                If blnTransp And colPixel.A = 0 Then colPixel = Color.White
                ' Keeps the top 5, 6 and 5 bits, and alpha is otherwise ignored. Example: (200,
                ' 100, 50) gives 25 << 11 Or 25 << 5 Or 6 = 0xCB26, stored as 0x26 then 0xCB. It
                ' reads back as (205, 101, 49). White gives 0xFFFF and reads back as exact white,
                ' which MakeTransparent matches.
                intPixel = ((CInt(colPixel.R) >> 3) << 11) Or ((CInt(colPixel.G) >> 2) << 5) Or (CInt(colPixel.B) >> 3)
                bytData((y * bmp.Width + x) * 2) = intPixel And 255
                bytData((y * bmp.Width + x) * 2 + 1) = intPixel >> 8
            Next
        Next

        Return bytData

    End Function

    ''' <summary>
    ''' Writes a status and the picture size into the row of strFile in the picture grid, or into
    ''' the selected row when strFile is empty, and shows the status under the preview.
    ''' </summary>
    Public Sub writeStatus(ByVal strStatus As String, ByVal strFile As String, ByVal intWidth As Integer, ByVal intHeight As Integer)

        With frmIcons.dgrFiles
            ' The default row comes from the first selected cell, so a cell must be selected even
            ' when strFile names a row.
            Dim intRow As Integer = .SelectedCells.Item(0).RowIndex
            For Each rowFile As DataGridViewRow In .Rows
                ' strFile must match column 1 exactly, the full path that fillIconGrid stores.
                ' With several matches the last one wins.
                If Len(strFile) > 0 And rowFile.Cells(1).Value = strFile Then intRow = rowFile.Index
            Next
            .Item(2, intRow).Value = strStatus
            .Item(4, intRow).Value = intWidth
            .Item(5, intRow).Value = intHeight
        End With
        frmIcons.lblStatus.Text = strStatus

    End Sub

End Module
