<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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
        Me.grpAbout = New System.Windows.Forms.GroupBox()
        Me.lblDisclaimer = New System.Windows.Forms.Label()
        Me.lblCopyrightV = New System.Windows.Forms.Label()
        Me.lblBuildV = New System.Windows.Forms.Label()
        Me.lblVersionV = New System.Windows.Forms.Label()
        Me.lblCopyright = New System.Windows.Forms.Label()
        Me.lblBuild = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpAbout.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpAbout
        '
        Me.grpAbout.Controls.Add(Me.Label1)
        Me.grpAbout.Controls.Add(Me.lblDisclaimer)
        Me.grpAbout.Controls.Add(Me.lblCopyrightV)
        Me.grpAbout.Controls.Add(Me.lblBuildV)
        Me.grpAbout.Controls.Add(Me.lblVersionV)
        Me.grpAbout.Controls.Add(Me.lblCopyright)
        Me.grpAbout.Controls.Add(Me.lblBuild)
        Me.grpAbout.Controls.Add(Me.lblVersion)
        Me.grpAbout.Location = New System.Drawing.Point(15, 20)
        Me.grpAbout.Name = "grpAbout"
        Me.grpAbout.Size = New System.Drawing.Size(437, 277)
        Me.grpAbout.TabIndex = 0
        Me.grpAbout.TabStop = False
        '
        'lblDisclaimer
        '
        Me.lblDisclaimer.BackColor = System.Drawing.Color.White
        Me.lblDisclaimer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDisclaimer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDisclaimer.Location = New System.Drawing.Point(18, 133)
        Me.lblDisclaimer.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lblDisclaimer.Name = "lblDisclaimer"
        Me.lblDisclaimer.Padding = New System.Windows.Forms.Padding(3)
        Me.lblDisclaimer.Size = New System.Drawing.Size(402, 129)
        Me.lblDisclaimer.TabIndex = 7
        Me.lblDisclaimer.Text = "Label4"
        '
        'lblCopyrightV
        '
        Me.lblCopyrightV.Location = New System.Drawing.Point(222, 85)
        Me.lblCopyrightV.Name = "lblCopyrightV"
        Me.lblCopyrightV.Size = New System.Drawing.Size(199, 15)
        Me.lblCopyrightV.TabIndex = 6
        Me.lblCopyrightV.Text = "Label7"
        '
        'lblBuildV
        '
        Me.lblBuildV.Location = New System.Drawing.Point(222, 58)
        Me.lblBuildV.Name = "lblBuildV"
        Me.lblBuildV.Size = New System.Drawing.Size(199, 15)
        Me.lblBuildV.TabIndex = 5
        Me.lblBuildV.Text = "Label6"
        '
        'lblVersionV
        '
        Me.lblVersionV.Location = New System.Drawing.Point(222, 32)
        Me.lblVersionV.Name = "lblVersionV"
        Me.lblVersionV.Size = New System.Drawing.Size(199, 15)
        Me.lblVersionV.TabIndex = 4
        Me.lblVersionV.Text = "Label5"
        '
        'lblCopyright
        '
        Me.lblCopyright.Location = New System.Drawing.Point(52, 85)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(138, 17)
        Me.lblCopyright.TabIndex = 2
        Me.lblCopyright.Text = "Copyright by"
        Me.lblCopyright.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblBuild
        '
        Me.lblBuild.Location = New System.Drawing.Point(52, 58)
        Me.lblBuild.Name = "lblBuild"
        Me.lblBuild.Size = New System.Drawing.Size(138, 17)
        Me.lblBuild.TabIndex = 1
        Me.lblBuild.Text = "Build"
        Me.lblBuild.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(52, 32)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(138, 17)
        Me.lblVersion.TabIndex = 0
        Me.lblVersion.Text = "Version"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(318, 303)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(134, 31)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 114)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(402, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Many thanks to Helper1 and Helper2 for their help!"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(465, 347)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.grpAbout)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmAbout"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmAbout"
        Me.grpAbout.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpAbout As System.Windows.Forms.GroupBox
    Friend WithEvents lblDisclaimer As System.Windows.Forms.Label
    Friend WithEvents lblCopyrightV As System.Windows.Forms.Label
    Friend WithEvents lblBuildV As System.Windows.Forms.Label
    Friend WithEvents lblVersionV As System.Windows.Forms.Label
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents lblBuild As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
