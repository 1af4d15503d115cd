<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIcons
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIcons))
        Me.tblIcons = New System.Windows.Forms.TableLayoutPanel
        Me.tblHeader = New System.Windows.Forms.TableLayoutPanel
        Me.lblHeader = New System.Windows.Forms.Label
        Me.tblMain = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Label2 = New System.Windows.Forms.Label
        Me.dgrFiles = New System.Windows.Forms.DataGridView
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.picPreview = New System.Windows.Forms.PictureBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.tblRight = New System.Windows.Forms.TableLayoutPanel
        Me.btnAsART = New System.Windows.Forms.Button
        Me.btnUnset = New System.Windows.Forms.Button
        Me.btnSaveART = New System.Windows.Forms.Button
        Me.btnPic = New System.Windows.Forms.Button
        Me.colFile = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colFullName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colStatus = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colOwnPicLong = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colWidth = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colHeight = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colOwnShort = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tblIcons.SuspendLayout()
        Me.tblHeader.SuspendLayout()
        Me.tblMain.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.dgrFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblRight.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblIcons
        '
        Me.tblIcons.ColumnCount = 1
        Me.tblIcons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblIcons.Controls.Add(Me.tblHeader, 0, 0)
        Me.tblIcons.Controls.Add(Me.tblMain, 0, 1)
        Me.tblIcons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblIcons.Location = New System.Drawing.Point(0, 0)
        Me.tblIcons.Name = "tblIcons"
        Me.tblIcons.RowCount = 3
        Me.tblIcons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 49.0!))
        Me.tblIcons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblIcons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tblIcons.Size = New System.Drawing.Size(740, 443)
        Me.tblIcons.TabIndex = 0
        '
        'tblHeader
        '
        Me.tblHeader.ColumnCount = 1
        Me.tblHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblHeader.Controls.Add(Me.lblHeader, 0, 0)
        Me.tblHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblHeader.Location = New System.Drawing.Point(0, 0)
        Me.tblHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.tblHeader.Name = "tblHeader"
        Me.tblHeader.RowCount = 1
        Me.tblHeader.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblHeader.Size = New System.Drawing.Size(740, 49)
        Me.tblHeader.TabIndex = 4
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = True
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(3, 10)
        Me.lblHeader.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(17, 16)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "..."
        '
        'tblMain
        '
        Me.tblMain.ColumnCount = 2
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tblMain.Controls.Add(Me.TableLayoutPanel1, 0, 0)
        Me.tblMain.Controls.Add(Me.TableLayoutPanel2, 1, 0)
        Me.tblMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblMain.Location = New System.Drawing.Point(0, 49)
        Me.tblMain.Margin = New System.Windows.Forms.Padding(0)
        Me.tblMain.Name = "tblMain"
        Me.tblMain.RowCount = 1
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMain.Size = New System.Drawing.Size(740, 344)
        Me.tblMain.TabIndex = 5
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.dgrFiles, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(540, 344)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(534, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Existing Pictures:"
        '
        'dgrFiles
        '
        Me.dgrFiles.AllowUserToAddRows = False
        Me.dgrFiles.AllowUserToDeleteRows = False
        Me.dgrFiles.AllowUserToOrderColumns = True
        Me.dgrFiles.AllowUserToResizeRows = False
        Me.dgrFiles.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgrFiles.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dgrFiles.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgrFiles.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgrFiles.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgrFiles.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colFile, Me.colFullName, Me.colStatus, Me.colOwnPicLong, Me.colWidth, Me.colHeight, Me.colOwnShort})
        Me.dgrFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgrFiles.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgrFiles.Location = New System.Drawing.Point(3, 33)
        Me.dgrFiles.MultiSelect = False
        Me.dgrFiles.Name = "dgrFiles"
        Me.dgrFiles.ReadOnly = True
        Me.dgrFiles.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.Red
        Me.dgrFiles.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrFiles.Size = New System.Drawing.Size(534, 308)
        Me.dgrFiles.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.picPreview, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblStatus, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.tblRight, 0, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(540, 0)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 135.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(200, 344)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(194, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Picture Preview:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picPreview
        '
        Me.picPreview.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picPreview.BackColor = System.Drawing.Color.White
        Me.picPreview.Image = CType(resources.GetObject("picPreview.Image"), System.Drawing.Image)
        Me.picPreview.Location = New System.Drawing.Point(36, 33)
        Me.picPreview.Name = "picPreview"
        Me.picPreview.Size = New System.Drawing.Size(128, 128)
        Me.picPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPreview.TabIndex = 0
        Me.picPreview.TabStop = False
        Me.picPreview.WaitOnLoad = True
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStatus.Location = New System.Drawing.Point(3, 165)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(194, 20)
        Me.lblStatus.TabIndex = 3
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tblRight
        '
        Me.tblRight.ColumnCount = 1
        Me.tblRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblRight.Controls.Add(Me.btnAsART, 0, 3)
        Me.tblRight.Controls.Add(Me.btnUnset, 0, 2)
        Me.tblRight.Controls.Add(Me.btnSaveART, 0, 0)
        Me.tblRight.Controls.Add(Me.btnPic, 0, 1)
        Me.tblRight.Dock = System.Windows.Forms.DockStyle.Top
        Me.tblRight.Location = New System.Drawing.Point(0, 185)
        Me.tblRight.Margin = New System.Windows.Forms.Padding(0)
        Me.tblRight.Name = "tblRight"
        Me.tblRight.RowCount = 4
        Me.tblRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tblRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tblRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tblRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tblRight.Size = New System.Drawing.Size(200, 141)
        Me.tblRight.TabIndex = 4
        '
        'btnAsART
        '
        Me.btnAsART.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAsART.Enabled = False
        Me.btnAsART.Location = New System.Drawing.Point(36, 109)
        Me.btnAsART.Name = "btnAsART"
        Me.btnAsART.Size = New System.Drawing.Size(128, 27)
        Me.btnAsART.TabIndex = 4
        Me.btnAsART.Text = "Save as ART data ..."
        Me.btnAsART.UseVisualStyleBackColor = True
        '
        'btnUnset
        '
        Me.btnUnset.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnUnset.Enabled = False
        Me.btnUnset.Location = New System.Drawing.Point(36, 74)
        Me.btnUnset.Name = "btnUnset"
        Me.btnUnset.Size = New System.Drawing.Size(128, 27)
        Me.btnUnset.TabIndex = 3
        Me.btnUnset.Text = "Unset own pic ..."
        Me.btnUnset.UseVisualStyleBackColor = True
        '
        'btnSaveART
        '
        Me.btnSaveART.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSaveART.Location = New System.Drawing.Point(36, 4)
        Me.btnSaveART.Name = "btnSaveART"
        Me.btnSaveART.Size = New System.Drawing.Size(128, 27)
        Me.btnSaveART.TabIndex = 1
        Me.btnSaveART.Text = "Save ART file as ..."
        Me.btnSaveART.UseVisualStyleBackColor = True
        '
        'btnPic
        '
        Me.btnPic.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPic.Location = New System.Drawing.Point(36, 39)
        Me.btnPic.Name = "btnPic"
        Me.btnPic.Size = New System.Drawing.Size(128, 27)
        Me.btnPic.TabIndex = 2
        Me.btnPic.Text = "Set own pic ..."
        Me.btnPic.UseVisualStyleBackColor = True
        '
        'colFile
        '
        Me.colFile.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colFile.FillWeight = 79.94924!
        Me.colFile.HeaderText = "Filename"
        Me.colFile.MinimumWidth = 150
        Me.colFile.Name = "colFile"
        Me.colFile.ReadOnly = True
        '
        'colFullName
        '
        Me.colFullName.HeaderText = "Column1"
        Me.colFullName.Name = "colFullName"
        Me.colFullName.ReadOnly = True
        Me.colFullName.Visible = False
        Me.colFullName.Width = 73
        '
        'colStatus
        '
        Me.colStatus.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colStatus.FillWeight = 195.0!
        Me.colStatus.HeaderText = "Status"
        Me.colStatus.MinimumWidth = 200
        Me.colStatus.Name = "colStatus"
        Me.colStatus.ReadOnly = True
        Me.colStatus.Width = 200
        '
        'colOwnPicLong
        '
        Me.colOwnPicLong.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colOwnPicLong.FillWeight = 79.94924!
        Me.colOwnPicLong.HeaderText = "Own Picture"
        Me.colOwnPicLong.MinimumWidth = 180
        Me.colOwnPicLong.Name = "colOwnPicLong"
        Me.colOwnPicLong.ReadOnly = True
        Me.colOwnPicLong.Visible = False
        '
        'colWidth
        '
        Me.colWidth.HeaderText = "Width"
        Me.colWidth.Name = "colWidth"
        Me.colWidth.ReadOnly = True
        Me.colWidth.Visible = False
        Me.colWidth.Width = 60
        '
        'colHeight
        '
        Me.colHeight.HeaderText = "Height"
        Me.colHeight.Name = "colHeight"
        Me.colHeight.ReadOnly = True
        Me.colHeight.Visible = False
        Me.colHeight.Width = 63
        '
        'colOwnShort
        '
        Me.colOwnShort.HeaderText = "Own picture"
        Me.colOwnShort.MinimumWidth = 150
        Me.colOwnShort.Name = "colOwnShort"
        Me.colOwnShort.ReadOnly = True
        Me.colOwnShort.Width = 150
        '
        'frmIcons
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(740, 443)
        Me.Controls.Add(Me.tblIcons)
        Me.Name = "frmIcons"
        Me.Text = "frmIcons"
        Me.tblIcons.ResumeLayout(False)
        Me.tblHeader.ResumeLayout(False)
        Me.tblHeader.PerformLayout()
        Me.tblMain.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.dgrFiles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblRight.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tblIcons As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tblHeader As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents tblMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dgrFiles As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents picPreview As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents tblRight As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnPic As System.Windows.Forms.Button
    Friend WithEvents btnSaveART As System.Windows.Forms.Button
    Friend WithEvents btnUnset As System.Windows.Forms.Button
    Friend WithEvents btnAsART As System.Windows.Forms.Button
    Friend WithEvents colFile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFullName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOwnPicLong As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWidth As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHeight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOwnShort As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
