''' <summary>
''' Shows a configuration file's entries in a grid and lets the user edit them. The combo box picks
''' a file, but loading is gated by the global gblnLoadC flag, which is raised only when the combo
''' gets focus or opens its list. Double-clicking a row opens a value window for names accepted by
''' checkName. For colour-like names it opens frmMain's shared colour dialog, writes the choice back
''' as a hex string and tints column 3 to match.
''' </summary>
Public Class frmConfig

    Private Sub frmConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        loadCombo()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Saves to a file named from the combo text plus ".xml", so "display" becomes
        ' "display.xml".
        WriteXMLData(cboFiles.Text + ".xml")
    End Sub

    Private Sub cboFiles_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFiles.GotFocus, cboFiles.DropDown
        gblnLoadC = True
    End Sub

    Private Sub cboFiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFiles.SelectedIndexChanged
        ' Loading waits until the combo has had focus or opened its list, so selection changes
        ' made before that load nothing.
        If gblnLoadC = True Then
            loadConfigFiles(cboFiles.Text)
        End If
    End Sub

    Private Sub dgrConfig_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgrConfig.CellMouseDoubleClick
        Try
            With dgrConfig
                ' Column 0 holds the entry name, and column 2 holds the raw value shown in
                ' frmValue.
                If checkName(.Item(0, .CurrentCellAddress.Y).Value) = True Then
                    frmValue.txtValue.Text = ShowHexOrAscii(.Item(2, .CurrentCellAddress.Y).Value, False)
                    frmValue.Show(Me)
                End If
                ' InStr returns a position or 0, so the Or is nonzero whenever either substring
                ' appears.
                If (InStr(.Item(0, .CurrentCellAddress.Y).Value, "Colour") Or InStr(.Item(0, .CurrentCellAddress.Y).Value, "cale")) Then
                    ' Values of two characters or fewer are skipped, so HEXtoRGB only sees longer
                    ' strings.
                    If (Len(.Item(1, .CurrentCellAddress.Y).Value) > 2) Then
                        Dim intColor() As Integer = HEXtoRGB(.Item(1, .CurrentCellAddress.Y).Value)

                        With frmMain.dlgColor
                            .Color = Color.FromArgb(255, intColor(0), intColor(1), intColor(2))
                            .CustomColors(0) = RGB(intColor(0), intColor(1), intColor(2))
                            .FullOpen = True
                            .AllowFullOpen = True
                            .ShowDialog()
                        End With
                        ' Closes the cell editor that the double-click opened, so that it does not
                        ' write the old value back over the chosen colour.
                        .EndEdit()

                        ' Builds "00" plus two hex digits per channel, so R=10, G=255, B=0 gives
                        ' "000AFF00".
                        .Item(1, .CurrentCellAddress.Y).Value = "00" & changeToHTML(Hex(frmMain.dlgColor.Color.R)) & changeToHTML(Hex(frmMain.dlgColor.Color.G)) & changeToHTML(Hex(frmMain.dlgColor.Color.B))
                        intColor = HEXtoRGB(.Item(1, .CurrentCellAddress.Y).Value)

                        'Convert ARGB to RGB  & locate & change color
                        .Item(3, .CurrentCellAddress.Y).Style.BackColor = Color.FromArgb(255, intColor(0), intColor(1), intColor(2))

                        Me.dgrConfig.Refresh()
                        ' Resets the shared dialog to its defaults before it is used again.
                        frmMain.dlgColor.Reset()
                    End If
                End If
            End With
        Catch

        End Try
    End Sub

    Private Function changeToHTML(ByVal strValue As String) As String
        ' Pads single-digit Hex output, so "A" becomes "0A" and every channel takes two
        ' characters.
        If Len(strValue) = 1 Then
            changeToHTML = "0" + strValue
        Else
            changeToHTML = strValue
        End If
    End Function

    Private Sub dgrConfig_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgrConfig.CellValueChanged
        dgrConfig.AutoResizeColumns()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
