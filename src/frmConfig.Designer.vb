<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfig
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tblConfig = New System.Windows.Forms.TableLayoutPanel
        Me.dgrConfig = New System.Windows.Forms.DataGridView
        Me.colTarget = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colValue = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colByteValue = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDescription = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tblHeader = New System.Windows.Forms.TableLayoutPanel
        Me.lblHeader = New System.Windows.Forms.Label
        Me.tblHeader2 = New System.Windows.Forms.TableLayoutPanel
        Me.cboFiles = New System.Windows.Forms.ComboBox
        Me.lblFiles = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.tblConfig.SuspendLayout()
        CType(Me.dgrConfig, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblHeader.SuspendLayout()
        Me.tblHeader2.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblConfig
        '
        Me.tblConfig.BackColor = System.Drawing.SystemColors.Control
        Me.tblConfig.ColumnCount = 1
        Me.tblConfig.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblConfig.Controls.Add(Me.dgrConfig, 0, 1)
        Me.tblConfig.Controls.Add(Me.tblHeader, 0, 0)
        Me.tblConfig.Controls.Add(Me.TableLayoutPanel1, 0, 2)
        Me.tblConfig.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblConfig.Location = New System.Drawing.Point(0, 0)
        Me.tblConfig.Name = "tblConfig"
        Me.tblConfig.RowCount = 3
        Me.tblConfig.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.tblConfig.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblConfig.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tblConfig.Size = New System.Drawing.Size(734, 449)
        Me.tblConfig.TabIndex = 0
        '
        'dgrConfig
        '
        Me.dgrConfig.AllowUserToAddRows = False
        Me.dgrConfig.AllowUserToDeleteRows = False
        Me.dgrConfig.AllowUserToOrderColumns = True
        Me.dgrConfig.AllowUserToResizeRows = False
        Me.dgrConfig.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgrConfig.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.dgrConfig.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgrConfig.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgrConfig.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgrConfig.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTarget, Me.colValue, Me.colByteValue, Me.colDescription})
        Me.dgrConfig.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgrConfig.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.dgrConfig.Location = New System.Drawing.Point(3, 83)
        Me.dgrConfig.MultiSelect = False
        Me.dgrConfig.Name = "dgrConfig"
        Me.dgrConfig.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Black
        Me.dgrConfig.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.Red
        Me.dgrConfig.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.White
        Me.dgrConfig.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrConfig.ShowCellErrors = False
        Me.dgrConfig.ShowRowErrors = False
        Me.dgrConfig.Size = New System.Drawing.Size(728, 313)
        Me.dgrConfig.TabIndex = 1
        Me.dgrConfig.Visible = False
        '
        'colTarget
        '
        Me.colTarget.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colTarget.FillWeight = 150.0!
        Me.colTarget.HeaderText = "Config Target"
        Me.colTarget.MinimumWidth = 160
        Me.colTarget.Name = "colTarget"
        Me.colTarget.ReadOnly = True
        Me.colTarget.Width = 160
        '
        'colValue
        '
        Me.colValue.HeaderText = "Value"
        Me.colValue.Name = "colValue"
        Me.colValue.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colByteValue
        '
        Me.colByteValue.HeaderText = "HEX Value"
        Me.colByteValue.Name = "colByteValue"
        Me.colByteValue.ReadOnly = True
        Me.colByteValue.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDescription
        '
        Me.colDescription.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colDescription.HeaderText = "Comment or Color"
        Me.colDescription.Name = "colDescription"
        Me.colDescription.ReadOnly = True
        Me.colDescription.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'tblHeader
        '
        Me.tblHeader.ColumnCount = 1
        Me.tblHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblHeader.Controls.Add(Me.lblHeader, 0, 0)
        Me.tblHeader.Controls.Add(Me.tblHeader2, 0, 1)
        Me.tblHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblHeader.Location = New System.Drawing.Point(0, 0)
        Me.tblHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.tblHeader.Name = "tblHeader"
        Me.tblHeader.RowCount = 2
        Me.tblHeader.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblHeader.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblHeader.Size = New System.Drawing.Size(734, 80)
        Me.tblHeader.TabIndex = 3
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = True
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(3, 10)
        Me.lblHeader.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(477, 16)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Please enter or change your settings (double-click on 'Value' cell for changes).." & _
            "."
        '
        'tblHeader2
        '
        Me.tblHeader2.ColumnCount = 2
        Me.tblHeader2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tblHeader2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblHeader2.Controls.Add(Me.cboFiles, 1, 0)
        Me.tblHeader2.Controls.Add(Me.lblFiles, 0, 0)
        Me.tblHeader2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblHeader2.Location = New System.Drawing.Point(0, 40)
        Me.tblHeader2.Margin = New System.Windows.Forms.Padding(0)
        Me.tblHeader2.Name = "tblHeader2"
        Me.tblHeader2.RowCount = 1
        Me.tblHeader2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblHeader2.Size = New System.Drawing.Size(734, 40)
        Me.tblHeader2.TabIndex = 1
        '
        'cboFiles
        '
        Me.cboFiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFiles.ForeColor = System.Drawing.Color.Red
        Me.cboFiles.FormattingEnabled = True
        Me.cboFiles.Location = New System.Drawing.Point(153, 3)
        Me.cboFiles.Name = "cboFiles"
        Me.cboFiles.Size = New System.Drawing.Size(261, 21)
        Me.cboFiles.Sorted = True
        Me.cboFiles.TabIndex = 0
        '
        'lblFiles
        '
        Me.lblFiles.AutoSize = True
        Me.lblFiles.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblFiles.Location = New System.Drawing.Point(56, 7)
        Me.lblFiles.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.lblFiles.Name = "lblFiles"
        Me.lblFiles.Size = New System.Drawing.Size(91, 33)
        Me.lblFiles.TabIndex = 1
        Me.lblFiles.Text = "Configuration File:"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 399)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(734, 50)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'frmConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(734, 449)
        Me.Controls.Add(Me.tblConfig)
        Me.MinimumSize = New System.Drawing.Size(742, 476)
        Me.Name = "frmConfig"
        Me.Text = "frmConfig"
        Me.tblConfig.ResumeLayout(False)
        CType(Me.dgrConfig, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblHeader.ResumeLayout(False)
        Me.tblHeader.PerformLayout()
        Me.tblHeader2.ResumeLayout(False)
        Me.tblHeader2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tblConfig As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgrConfig As System.Windows.Forms.DataGridView
    Friend WithEvents tblHeader As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents tblHeader2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cboFiles As System.Windows.Forms.ComboBox
    Friend WithEvents lblFiles As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents colTarget As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colByteValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDescription As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
