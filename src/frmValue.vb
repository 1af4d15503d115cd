Public Class frmValue

    ''' <summary>
    ''' A changed text goes back into the current row: column 1 shows it and column 2 gets its hex
    ''' form, which writeINI and WriteXMLData save.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        With frmConfig.dgrConfig
            ' The double-click may have opened the cell's own editor; it is closed first so that it
            ' does not write the old text back over the new one.
            .EndEdit()
            If txtValue.Text <> .Item(1, .CurrentCellAddress.Y).Value Then
                .Item(2, .CurrentCellAddress.Y).Value = ShowHexOrAscii(txtValue.Text, True)
                .Item(1, .CurrentCellAddress.Y).Value = txtValue.Text
            End If
        End With
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
