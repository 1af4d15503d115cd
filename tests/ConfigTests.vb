Imports System.Reflection

''' <summary>The Configuration screen, and the rules that it rests on.</summary>
Module ConfigTests

    ''' <summary>
    ''' Settings folder inside the sample copied under work. It ends with a slash so that a file
    ''' name can be appended directly.
    ''' </summary>
    Private ReadOnly strMMI As String = Here & "/work/data/sys/mmi/"

    ''' <summary>Copies the sample's settings files into work and reads phone.ini into the grid.</summary>
    Private Sub ReadSample()
        ' The sample is copied first and gstrPath is pointed at the copy, so every test that uses
        ' this edits work and never the sample.
        CopySample(Here & "/work")
        gstrPath = Here & "/work"
        readINI(strMMI & "phone.ini")
    End Sub

    Private Sub DoubleClickRow(ByVal intRow As Integer)
        ' A double-click also opens the value cell's own editor.
        frmConfig.dgrConfig.CurrentCell = frmConfig.dgrConfig.Item(1, intRow)
        ' BeginEdit opens the value cell's editor as a real double-click does, so the test also
        ' covers the EndEdit in btnOK. The private handler is then invoked by reflection with a
        ' column 0 event for the row and a two-click left MouseEventArgs.
        frmConfig.dgrConfig.BeginEdit(False)
        GetType(frmConfig).GetMethod("dgrConfig_CellMouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmConfig, _
            New Object() {frmConfig.dgrConfig, New DataGridViewCellMouseEventArgs(0, intRow, 1, 1, New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0))})
    End Sub

    ''' <summary>Opens the combo's list and picks a file, as a user does.</summary>
    Private Sub Choose(ByVal strFile As String)
        frmConfig.cboFiles.DroppedDown = True
        frmConfig.cboFiles.SelectedItem = strFile
        Application.DoEvents()
    End Sub

    Public Sub ChoosingAFileInTheComboFillsTheGrid()
        CopySample(Here & "/work")
        gstrPath = Here & "/work"
        loadCombo()
        ' The items are sorted before they are joined, so the check does not depend on the order
        ' in which loadCombo adds the files.
        Same("audio.ini,phone.ini", String.Join(",", frmConfig.cboFiles.Items.Cast(Of Object).Select(Function(o) o.ToString()).OrderBy(Function(o) o)), "combo lists the file names")
        Choose("phone.ini")
        Same(9, frmConfig.dgrConfig.Rows.Count, "rows of phone.ini")
        Same("phone.ini", frmConfig.cboFiles.Text, "chosen file")
        ' Answer is queued before the click because the save opens a modal message box, which the
        ' Dialogs timer closes with OK.
        Answer(Press("OK"))
        frmMain.mnuConfigSave.PerformClick()
        Choose("audio.ini")
        ' After a save, choosing another file still refills the grid: audio.ini starts with its
        ' [AUDIO] header.
        Same("[AUDIO]", frmConfig.dgrConfig.Item(0, 0).Value, "the next file chosen after a save")
    End Sub

    Public Sub ReadINIFillsTheGrid()
        ReadSample()
        With frmConfig.dgrConfig
            Same("[DISPLAY]", .Item(0, 0).Value, "header key")
            ' A section header row has a read-only value cell and a silver note cell.
            Check(.Item(1, 0).ReadOnly And .Item(3, 0).Style.BackColor = Color.Silver, "header grey and read-only")
            Check(Not .Item(1, 1).ReadOnly, "other values editable")
            Same("Normally 0 = no and 1 = yes", .Item(3, 1).Value, "0/1 note")
            Same(Nothing, .Item(3, 2).Value, "no note for 5")
            ' Swatches come from the stored value after its first two digits: 00FF8000 gives
            ' 255,128,0 and 00404040 gives 64,64,64. Both are compared with full alpha.
            Same(Color.FromArgb(255, 255, 128, 0).ToArgb(), .Item(3, 3).Style.BackColor.ToArgb(), "Colour swatch")
            Same(Color.FromArgb(255, 64, 64, 64).ToArgb(), .Item(3, 4).Style.BackColor.ToArgb(), "...cale swatch")
            Same("MyNet", .Item(1, 6).Value, "name decoded")
            ' Column 1 shows the decoded text and column 2 keeps the hex from the file. USER_NAME
            ' keeps its plain text and has no hex.
            Same("8000004D0079004E00650074", .Item(2, 6).Value, "raw hex kept")
            Same("john", .Item(1, 7).Value, "USER_NAME not decoded")
            Same(Nothing, .Item(2, 7).Value, "USER_NAME has no raw hex")
        End With
    End Sub

    Public Sub NameEditGoesBackAsHex()
        ReadSample()
        DoubleClickRow(6)
        Same("MyNet", frmValue.txtValue.Text, "frmValue shows the decoded name")
        frmValue.txtValue.Text = "Hi"
        frmValue.btnOK.PerformClick()
        Same("Hi", frmConfig.dgrConfig.Item(1, 6).Value, "shown value")
        ' Hi is encoded as 800000 followed by four hex digits per character: 0048 for H and 0069
        ' for i.
        Same("800000480069", frmConfig.dgrConfig.Item(2, 6).Value, "raw hex")

        DoubleClickRow(6)
        frmValue.btnOK.PerformClick()
        ' OK with unchanged text writes nothing, because btnOK first compares the text with column
        ' 1.
        Same("800000480069", frmConfig.dgrConfig.Item(2, 6).Value, "confirmed unchanged")
        DoubleClickRow(6)
        frmValue.txtValue.Text = "No"
        frmValue.btnCancel.PerformClick()
        ' Cancel only closes the form, so the grid keeps Hi.
        Same("Hi", frmConfig.dgrConfig.Item(1, 6).Value, "cancelled")
    End Sub

    Public Sub ColourEditStoresRRGGBBAndRepaintsTheSwatch()
        ReadSample()
        ' PickColour is queued because the double-click on the colour row opens the colour dialog.
        Answer(PickColour())
        DoubleClickRow(3)
        ' The stored value is 00 followed by each channel as two upper-case hex digits; red 255,
        ' green 128 and blue 0 would give 00FF8000.
        Same("00" & Hex(PickedColour.R).PadLeft(2, "0"c) & Hex(PickedColour.G).PadLeft(2, "0"c) & Hex(PickedColour.B).PadLeft(2, "0"c), frmConfig.dgrConfig.Item(1, 3).Value, "stored colour")
        ' The picked colour is ORed with full alpha, since the swatch is compared as opaque.
        Same(PickedColour.ToArgb() Or &HFF000000, frmConfig.dgrConfig.Item(3, 3).Style.BackColor.ToArgb(), "swatch")
    End Sub

    Public Sub SaveChangedSettingsWritesOutputCopy()
        CopySample(Here & "/work")
        gstrPath = Here & "/work"
        loadConfigFiles("phone.ini")
        frmConfig.dgrConfig.Item(1, 2).Value = "7"
        ' Only column 2 is set. The expected file shows OPERATOR_NAME written from this hex and
        ' not from column 1, which still holds MyNet.
        frmConfig.dgrConfig.Item(2, 6).Value = "800000480069"
        Answer(Press("OK"))
        frmMain.mnuConfigSave.PerformClick()
        ' Each written line ends with CRLF, turned into | here. Contrast carries the edited 7 and
        ' USER_NAME its plain text.
        Same("[DISPLAY]|Backlight=1|Contrast=7|BackgroundColour=00FF8000|MenuGreyScale=00404040|[NAMES]|OPERATOR_NAME=800000480069|USER_NAME=john|KeypadTone=0|", _
             IO.File.ReadAllText(Here & "/output/phone.ini").Replace(vbCrLf, "|"), "written file")
    End Sub

    Public Sub RefreshGridReadsTheSavedCopyOnlyWhenChecked()
        CopySample(Here & "/work")
        gstrPath = Here & "/work"
        ' While mnuConfigSaved is checked, as it is when this test starts, a copy in output makes
        ' refreshGrid read that copy.
        IO.File.WriteAllText(Here & "/output/phone.ini", "Saved=1" & vbCrLf)
        refreshGrid("phone.ini")
        Same("Saved", frmConfig.dgrConfig.Item(0, 0).Value, "checked: saved copy")
        frmMain.mnuConfigSaved.Checked = False
        refreshGrid("phone.ini")
        Same("[DISPLAY]", frmConfig.dgrConfig.Item(0, 0).Value, "unchecked: original")
        frmMain.mnuConfigSaved.Checked = True
        ' Checked but with no audio.ini in output, the original file is read.
        refreshGrid("audio.ini")
        Same("[AUDIO]", frmConfig.dgrConfig.Item(0, 0).Value, "checked, no saved copy: original")
    End Sub

    Public Sub WriteXMLDataWritesOneParameterPerRow()
        IO.File.WriteAllText(Here & "/work/names.ini", "Volume=3" & vbCrLf & "RINGERNAME=800000420065006500700073" & vbCrLf)
        readINI(Here & "/work/names.ini")
        Answer(Press("OK"))
        WriteXMLData(Here & "/work/names.xml")
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.Load(Here & "/work/names.xml")
        Dim xmlRows As Xml.XmlNodeList = xmlDoc.SelectNodes("/Settings/Parameter")
        ' There is one Parameter element per grid row, each with an attribute named after the key
        ' and an IsByte flag.
        Same(2, xmlRows.Count, "Parameter elements")
        Same("3", xmlRows(0).Attributes("Volume").Value, "plain value")
        Same("False", xmlRows(0).Attributes("IsByte").Value, "plain value is no byte value")
        Same("800000420065006500700073", xmlRows(1).Attributes("RINGERNAME").Value, "name as raw hex")
        Same("True", xmlRows(1).Attributes("IsByte").Value, "raw hex is a byte value")
        ' A first byte of FF is the start of the little-endian UTF-16 byte order mark.
        Check(IO.File.ReadAllBytes(Here & "/work/names.xml")(0) = &HFF, "UTF-16")
    End Sub

    Public Sub CheckNameFollowsItsOrderAndExclusions()
        For Each strCase As String In {"OPERATOR_NAME=True", "mailboxname=True", "SMSC=True", "SMST_TONE=False", "SMST_ALARM=True", _
                                       "RINGER=True", "ringer=False", "USER_NAME=False", "display_name=False", "AUTHEN_NAME=False", "Volume=False"}
            ' Each case is key=expected. checkName is case-sensitive for RINGER, and it excludes
            ' SMST_TONE but not SMST_ALARM.
            Same(CBool(Split(strCase, "=")(1)), checkName(Split(strCase, "=")(0)), strCase)
        Next
    End Sub

    Public Sub ShowHexOrAsciiDecodesThreeFormsAndEncodes()
        Same("AB", ShowHexOrAscii("800000410042"), "800000 form")
        Same("AB", ShowHexOrAscii("01E6D69642C0041004200"), "marker form")
        Same("AB", ShowHexOrAscii("4142"), "plain hex")
        ' Decoding stops at the first pair that is not hex: 41 gives A, and ZZ ends it.
        Same("A", ShowHexOrAscii("41ZZ"), "stops at the first bad pair")
        Same("800000410042", ShowHexOrAscii("AB", True), "encoding")
    End Sub

    Public Sub HEXtoRGBSkipsTwoCharactersAndReadsThreePairs()
        Same("255,128,0", String.Join(",", HEXtoRGB("00FF8000")), "full value")
        ' The first two characters are skipped whatever they are: 0x12 leaves 12, which is 18, and
        ' the two missing pairs stay 0.
        Same("18,0,0", String.Join(",", HEXtoRGB("0x12")), "missing pairs stay 0")
    End Sub

End Module
