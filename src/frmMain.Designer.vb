<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.tstrCMain = New System.Windows.Forms.ToolStripContainer
        Me.sbrMain = New System.Windows.Forms.StatusStrip
        Me.lblNotice = New System.Windows.Forms.ToolStripStatusLabel
        Me.prbMain = New System.Windows.Forms.ToolStripProgressBar
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.tblMain = New System.Windows.Forms.TableLayoutPanel
        Me.mnuMain = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPath = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEnd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFirmware = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDecode = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEncode = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBlank1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTC300Path = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuConfig = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuConfigSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuConfigSaved = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImage = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPicLoad = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPicSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUseTrans = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAutoSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSavePath = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImageAs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAsBMP = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAsJPG = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAsPNG = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuConvertARTTo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.tstrMain = New System.Windows.Forms.ToolStrip
        Me.btnCat1 = New System.Windows.Forms.ToolStripButton
        Me.tstrSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnCat2 = New System.Windows.Forms.ToolStripButton
        Me.dlgColor = New System.Windows.Forms.ColorDialog
        Me.tstrCMain.BottomToolStripPanel.SuspendLayout()
        Me.tstrCMain.ContentPanel.SuspendLayout()
        Me.tstrCMain.TopToolStripPanel.SuspendLayout()
        Me.tstrCMain.SuspendLayout()
        Me.sbrMain.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.tstrMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'tstrCMain
        '
        '
        'tstrCMain.BottomToolStripPanel
        '
        Me.tstrCMain.BottomToolStripPanel.Controls.Add(Me.sbrMain)
        '
        'tstrCMain.ContentPanel
        '
        Me.tstrCMain.ContentPanel.Controls.Add(Me.tblMain)
        Me.tstrCMain.ContentPanel.Size = New System.Drawing.Size(1016, 502)
        Me.tstrCMain.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'tstrCMain.LeftToolStripPanel
        '
        Me.tstrCMain.LeftToolStripPanel.Enabled = False
        Me.tstrCMain.LeftToolStripPanelVisible = False
        Me.tstrCMain.Location = New System.Drawing.Point(0, 0)
        Me.tstrCMain.Name = "tstrCMain"
        '
        'tstrCMain.RightToolStripPanel
        '
        Me.tstrCMain.RightToolStripPanel.Enabled = False
        Me.tstrCMain.RightToolStripPanelVisible = False
        Me.tstrCMain.Size = New System.Drawing.Size(1016, 573)
        Me.tstrCMain.TabIndex = 0
        Me.tstrCMain.Text = "ToolStripContainer1"
        '
        'tstrCMain.TopToolStripPanel
        '
        Me.tstrCMain.TopToolStripPanel.Controls.Add(Me.mnuMain)
        Me.tstrCMain.TopToolStripPanel.Controls.Add(Me.tstrMain)
        'Room for both rows, the menu (24) and the toolbar (25): Mono sizes the panel for one row only.
        Me.tstrCMain.TopToolStripPanel.MinimumSize = New System.Drawing.Size(0, 49)
        '
        'sbrMain
        '
        Me.sbrMain.Dock = System.Windows.Forms.DockStyle.None
        Me.sbrMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblNotice, Me.prbMain, Me.lblStatus})
        Me.sbrMain.Location = New System.Drawing.Point(0, 0)
        Me.sbrMain.Name = "sbrMain"
        Me.sbrMain.Size = New System.Drawing.Size(1016, 22)
        Me.sbrMain.TabIndex = 0
        '
        'lblNotice
        '
        Me.lblNotice.AutoSize = False
        Me.lblNotice.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotice.ForeColor = System.Drawing.Color.DarkRed
        Me.lblNotice.Name = "lblNotice"
        Me.lblNotice.Size = New System.Drawing.Size(220, 17)
        Me.lblNotice.Text = "Application using at your own risk!"
        '
        'prbMain
        '
        Me.prbMain.ForeColor = System.Drawing.Color.LawnGreen
        Me.prbMain.Name = "prbMain"
        Me.prbMain.Size = New System.Drawing.Size(100, 16)
        Me.prbMain.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.prbMain.Visible = False
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(10, 17)
        Me.lblStatus.Text = " "
        '
        'tblMain
        '
        Me.tblMain.ColumnCount = 1
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblMain.ForeColor = System.Drawing.Color.Black
        Me.tblMain.Location = New System.Drawing.Point(0, 0)
        Me.tblMain.Name = "tblMain"
        Me.tblMain.RowCount = 1
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMain.Size = New System.Drawing.Size(1016, 502)
        Me.tblMain.TabIndex = 0
        '
        'mnuMain
        '
        Me.mnuMain.Dock = System.Windows.Forms.DockStyle.None
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuFirmware, Me.mnuConfig, Me.mnuImage, Me.mnuInfo})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(1016, 24)
        Me.mnuMain.TabIndex = 0
        Me.mnuMain.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPath, Me.mnuEnd})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(35, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuPath
        '
        Me.mnuPath.Name = "mnuPath"
        Me.mnuPath.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuPath.Size = New System.Drawing.Size(264, 22)
        Me.mnuPath.Text = "Set path to extracted firmware"
        Me.mnuPath.Visible = False
        '
        'mnuEnd
        '
        Me.mnuEnd.Name = "mnuEnd"
        Me.mnuEnd.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.mnuEnd.Size = New System.Drawing.Size(264, 22)
        Me.mnuEnd.Text = "&End"
        '
        'mnuFirmware
        '
        Me.mnuFirmware.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDecode, Me.mnuEncode, Me.mnuBlank1, Me.mnuSettings})
        Me.mnuFirmware.Name = "mnuFirmware"
        Me.mnuFirmware.Size = New System.Drawing.Size(63, 20)
        Me.mnuFirmware.Text = "Firmware"
        '
        'mnuDecode
        '
        Me.mnuDecode.Name = "mnuDecode"
        Me.mnuDecode.Size = New System.Drawing.Size(207, 22)
        Me.mnuDecode.Text = "Select firmware and decode"
        '
        'mnuEncode
        '
        Me.mnuEncode.Name = "mnuEncode"
        Me.mnuEncode.Size = New System.Drawing.Size(207, 22)
        Me.mnuEncode.Text = "Encode firmware to folder"
        '
        'mnuBlank1
        '
        Me.mnuBlank1.Name = "mnuBlank1"
        Me.mnuBlank1.Size = New System.Drawing.Size(204, 6)
        '
        'mnuSettings
        '
        Me.mnuSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTC300Path})
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Size = New System.Drawing.Size(207, 22)
        Me.mnuSettings.Text = "Settings ..."
        '
        'mnuTC300Path
        '
        Me.mnuTC300Path.Name = "mnuTC300Path"
        Me.mnuTC300Path.Size = New System.Drawing.Size(196, 22)
        Me.mnuTC300Path.Text = "Set path to TC300EX.exe"
        '
        'mnuConfig
        '
        Me.mnuConfig.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuConfigSave, Me.mnuConfigSaved})
        Me.mnuConfig.Name = "mnuConfig"
        Me.mnuConfig.Size = New System.Drawing.Size(122, 20)
        Me.mnuConfig.Text = "Configuration options"
        '
        'mnuConfigSave
        '
        Me.mnuConfigSave.Image = CType(resources.GetObject("mnuConfigSave.Image"), System.Drawing.Image)
        Me.mnuConfigSave.Name = "mnuConfigSave"
        Me.mnuConfigSave.Size = New System.Drawing.Size(183, 22)
        Me.mnuConfigSave.Text = "Save changed settings"
        '
        'mnuConfigSaved
        '
        Me.mnuConfigSaved.Checked = True
        Me.mnuConfigSaved.CheckOnClick = True
        Me.mnuConfigSaved.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuConfigSaved.Name = "mnuConfigSaved"
        Me.mnuConfigSaved.Size = New System.Drawing.Size(183, 22)
        Me.mnuConfigSaved.Text = "Use saved config files"
        '
        'mnuImage
        '
        Me.mnuImage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPicLoad, Me.mnuPicSave, Me.mnuUseTrans, Me.mnuAutoSave, Me.ToolStripMenuItem1, Me.mnuConvertARTTo})
        Me.mnuImage.Name = "mnuImage"
        Me.mnuImage.Size = New System.Drawing.Size(87, 20)
        Me.mnuImage.Text = "Image options"
        '
        'mnuPicLoad
        '
        Me.mnuPicLoad.Image = CType(resources.GetObject("mnuPicLoad.Image"), System.Drawing.Image)
        Me.mnuPicLoad.Name = "mnuPicLoad"
        Me.mnuPicLoad.Size = New System.Drawing.Size(223, 22)
        Me.mnuPicLoad.Text = "Open [own settings/theme] "
        '
        'mnuPicSave
        '
        Me.mnuPicSave.Image = CType(resources.GetObject("mnuPicSave.Image"), System.Drawing.Image)
        Me.mnuPicSave.Name = "mnuPicSave"
        Me.mnuPicSave.Size = New System.Drawing.Size(223, 22)
        Me.mnuPicSave.Text = "Save [own options/theme]"
        '
        'mnuUseTrans
        '
        Me.mnuUseTrans.Checked = True
        Me.mnuUseTrans.CheckOnClick = True
        Me.mnuUseTrans.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuUseTrans.Name = "mnuUseTrans"
        Me.mnuUseTrans.Size = New System.Drawing.Size(223, 22)
        Me.mnuUseTrans.Text = "Use white as transparent color"
        '
        'mnuAutoSave
        '
        Me.mnuAutoSave.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSavePath, Me.mnuImageAs})
        Me.mnuAutoSave.Name = "mnuAutoSave"
        Me.mnuAutoSave.Size = New System.Drawing.Size(223, 22)
        Me.mnuAutoSave.Text = "Autom. saving options ..."
        '
        'mnuSavePath
        '
        Me.mnuSavePath.Name = "mnuSavePath"
        Me.mnuSavePath.Size = New System.Drawing.Size(195, 22)
        Me.mnuSavePath.Text = "Set standard saving path"
        '
        'mnuImageAs
        '
        Me.mnuImageAs.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAsBMP, Me.mnuAsJPG, Me.mnuAsPNG})
        Me.mnuImageAs.Name = "mnuImageAs"
        Me.mnuImageAs.Size = New System.Drawing.Size(195, 22)
        Me.mnuImageAs.Text = "Save images as ..."
        '
        'mnuAsBMP
        '
        Me.mnuAsBMP.Name = "mnuAsBMP"
        Me.mnuAsBMP.Size = New System.Drawing.Size(104, 22)
        Me.mnuAsBMP.Text = "*.bmp"
        '
        'mnuAsJPG
        '
        Me.mnuAsJPG.Name = "mnuAsJPG"
        Me.mnuAsJPG.Size = New System.Drawing.Size(104, 22)
        Me.mnuAsJPG.Text = "*.jpg"
        '
        'mnuAsPNG
        '
        Me.mnuAsPNG.Name = "mnuAsPNG"
        Me.mnuAsPNG.Size = New System.Drawing.Size(104, 22)
        Me.mnuAsPNG.Text = "*.png"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(220, 6)
        '
        'mnuConvertARTTo
        '
        Me.mnuConvertARTTo.Name = "mnuConvertARTTo"
        Me.mnuConvertARTTo.Size = New System.Drawing.Size(223, 22)
        Me.mnuConvertARTTo.Text = "Convert all ART files to [*.XYZ]"
        Me.mnuConvertARTTo.ToolTipText = "Please select your FORMAT before (Autom. saving options)"
        '
        'mnuInfo
        '
        Me.mnuInfo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbout})
        Me.mnuInfo.Name = "mnuInfo"
        Me.mnuInfo.Size = New System.Drawing.Size(24, 20)
        Me.mnuInfo.Text = "?"
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(103, 22)
        Me.mnuAbout.Text = "About"
        '
        'tstrMain
        '
        Me.tstrMain.Dock = System.Windows.Forms.DockStyle.None
        Me.tstrMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCat1, Me.tstrSep1, Me.btnCat2})
        Me.tstrMain.Location = New System.Drawing.Point(3, 24)
        Me.tstrMain.Name = "tstrMain"
        Me.tstrMain.Size = New System.Drawing.Size(157, 25)
        Me.tstrMain.TabIndex = 1
        '
        'btnCat1
        '
        Me.btnCat1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnCat1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCat1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnCat1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCat1.Name = "btnCat1"
        Me.btnCat1.Size = New System.Drawing.Size(87, 22)
        Me.btnCat1.Text = "Configuration"
        Me.btnCat1.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        '
        'tstrSep1
        '
        Me.tstrSep1.Name = "tstrSep1"
        Me.tstrSep1.Size = New System.Drawing.Size(6, 25)
        '
        'btnCat2
        '
        Me.btnCat2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnCat2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCat2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnCat2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCat2.Name = "btnCat2"
        Me.btnCat2.Size = New System.Drawing.Size(54, 22)
        Me.btnCat2.Text = "Images"
        Me.btnCat2.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        '
        'dlgColor
        '
        Me.dlgColor.AnyColor = True
        Me.dlgColor.FullOpen = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 573)
        Me.Controls.Add(Me.tstrCMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuMain
        Me.MinimumSize = New System.Drawing.Size(1024, 600)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mobile Customizer"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.tstrCMain.BottomToolStripPanel.ResumeLayout(False)
        Me.tstrCMain.BottomToolStripPanel.PerformLayout()
        Me.tstrCMain.ContentPanel.ResumeLayout(False)
        Me.tstrCMain.TopToolStripPanel.ResumeLayout(False)
        Me.tstrCMain.TopToolStripPanel.PerformLayout()
        Me.tstrCMain.ResumeLayout(False)
        Me.tstrCMain.PerformLayout()
        Me.sbrMain.ResumeLayout(False)
        Me.sbrMain.PerformLayout()
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.tstrMain.ResumeLayout(False)
        Me.tstrMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tstrCMain As System.Windows.Forms.ToolStripContainer
    Friend WithEvents sbrMain As System.Windows.Forms.StatusStrip
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tstrMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tstrSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tblMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
    Friend WithEvents mnuPath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblNotice As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnCat2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCat1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFirmware As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDecode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEncode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents prbMain As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents mnuBlank1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTC300Path As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConfigSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConfigSaved As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPicLoad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPicSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUseTrans As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAutoSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSavePath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImageAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAsBMP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAsJPG As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAsPNG As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuConvertARTTo As System.Windows.Forms.ToolStripMenuItem

End Class
