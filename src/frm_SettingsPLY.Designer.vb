<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SettingsPLY
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPLYViewerPath = New System.Windows.Forms.Label()
        Me.txtPLYViewerPath = New System.Windows.Forms.TextBox()
        Me.lblPLYViewerEXE = New System.Windows.Forms.Label()
        Me.txtPLYViewerEXE = New System.Windows.Forms.TextBox()
        Me.lblPLYServerEXE = New System.Windows.Forms.Label()
        Me.txtPLYServerEXE = New System.Windows.Forms.TextBox()
        Me.lblPLYServerScript = New System.Windows.Forms.Label()
        Me.txtPLYServerScript = New System.Windows.Forms.TextBox()
        Me.lblPLYServerExport = New System.Windows.Forms.Label()
        Me.txtPLYServerExport = New System.Windows.Forms.TextBox()
        Me.lblPLYServerExportParameter = New System.Windows.Forms.Label()
        Me.txtPLYServerExportParameter = New System.Windows.Forms.TextBox()
        Me.chkCRLF = New System.Windows.Forms.CheckBox()
        Me.chkShowConvertButton = New System.Windows.Forms.CheckBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblPLYViewerPath
        '
        Me.lblPLYViewerPath.Location = New System.Drawing.Point(12, 18)
        Me.lblPLYViewerPath.Name = "lblPLYViewerPath"
        Me.lblPLYViewerPath.Size = New System.Drawing.Size(160, 20)
        Me.lblPLYViewerPath.TabIndex = 0
        Me.lblPLYViewerPath.Text = "PLY folder"
        '
        'txtPLYViewerPath
        '
        Me.txtPLYViewerPath.Location = New System.Drawing.Point(175, 15)
        Me.txtPLYViewerPath.Name = "txtPLYViewerPath"
        Me.txtPLYViewerPath.Size = New System.Drawing.Size(400, 20)
        Me.txtPLYViewerPath.TabIndex = 1
        '
        'lblPLYViewerEXE
        '
        Me.lblPLYViewerEXE.Location = New System.Drawing.Point(12, 48)
        Me.lblPLYViewerEXE.Name = "lblPLYViewerEXE"
        Me.lblPLYViewerEXE.Size = New System.Drawing.Size(160, 20)
        Me.lblPLYViewerEXE.TabIndex = 2
        Me.lblPLYViewerEXE.Text = "Viewer program"
        '
        'txtPLYViewerEXE
        '
        Me.txtPLYViewerEXE.Location = New System.Drawing.Point(175, 45)
        Me.txtPLYViewerEXE.Name = "txtPLYViewerEXE"
        Me.txtPLYViewerEXE.Size = New System.Drawing.Size(400, 20)
        Me.txtPLYViewerEXE.TabIndex = 3
        '
        'lblPLYServerEXE
        '
        Me.lblPLYServerEXE.Location = New System.Drawing.Point(12, 78)
        Me.lblPLYServerEXE.Name = "lblPLYServerEXE"
        Me.lblPLYServerEXE.Size = New System.Drawing.Size(160, 20)
        Me.lblPLYServerEXE.TabIndex = 4
        Me.lblPLYServerEXE.Text = "Converter program"
        '
        'txtPLYServerEXE
        '
        Me.txtPLYServerEXE.Location = New System.Drawing.Point(175, 75)
        Me.txtPLYServerEXE.Name = "txtPLYServerEXE"
        Me.txtPLYServerEXE.Size = New System.Drawing.Size(400, 20)
        Me.txtPLYServerEXE.TabIndex = 5
        '
        'lblPLYServerScript
        '
        Me.lblPLYServerScript.Location = New System.Drawing.Point(12, 108)
        Me.lblPLYServerScript.Name = "lblPLYServerScript"
        Me.lblPLYServerScript.Size = New System.Drawing.Size(160, 20)
        Me.lblPLYServerScript.TabIndex = 6
        Me.lblPLYServerScript.Text = "Converter script"
        '
        'txtPLYServerScript
        '
        Me.txtPLYServerScript.Location = New System.Drawing.Point(175, 105)
        Me.txtPLYServerScript.Name = "txtPLYServerScript"
        Me.txtPLYServerScript.Size = New System.Drawing.Size(400, 20)
        Me.txtPLYServerScript.TabIndex = 7
        '
        'lblPLYServerExport
        '
        Me.lblPLYServerExport.Location = New System.Drawing.Point(12, 138)
        Me.lblPLYServerExport.Name = "lblPLYServerExport"
        Me.lblPLYServerExport.Size = New System.Drawing.Size(160, 20)
        Me.lblPLYServerExport.TabIndex = 8
        Me.lblPLYServerExport.Text = "Converter output file"
        '
        'txtPLYServerExport
        '
        Me.txtPLYServerExport.Location = New System.Drawing.Point(175, 135)
        Me.txtPLYServerExport.Name = "txtPLYServerExport"
        Me.txtPLYServerExport.Size = New System.Drawing.Size(400, 20)
        Me.txtPLYServerExport.TabIndex = 9
        '
        'lblPLYServerExportParameter
        '
        Me.lblPLYServerExportParameter.Location = New System.Drawing.Point(12, 168)
        Me.lblPLYServerExportParameter.Name = "lblPLYServerExportParameter"
        Me.lblPLYServerExportParameter.Size = New System.Drawing.Size(160, 20)
        Me.lblPLYServerExportParameter.TabIndex = 10
        Me.lblPLYServerExportParameter.Text = "Converter output options"
        '
        'txtPLYServerExportParameter
        '
        Me.txtPLYServerExportParameter.Location = New System.Drawing.Point(175, 165)
        Me.txtPLYServerExportParameter.Name = "txtPLYServerExportParameter"
        Me.txtPLYServerExportParameter.Size = New System.Drawing.Size(400, 20)
        Me.txtPLYServerExportParameter.TabIndex = 11
        '
        'chkCRLF
        '
        Me.chkCRLF.Location = New System.Drawing.Point(175, 200)
        Me.chkCRLF.Name = "chkCRLF"
        Me.chkCRLF.Size = New System.Drawing.Size(400, 20)
        Me.chkCRLF.TabIndex = 12
        Me.chkCRLF.Text = "Write PLY lines with CR LF and tabs"
        Me.chkCRLF.UseVisualStyleBackColor = True
        '
        'chkShowConvertButton
        '
        Me.chkShowConvertButton.Location = New System.Drawing.Point(175, 225)
        Me.chkShowConvertButton.Name = "chkShowConvertButton"
        Me.chkShowConvertButton.Size = New System.Drawing.Size(400, 20)
        Me.chkShowConvertButton.TabIndex = 13
        Me.chkShowConvertButton.Text = "Show the Convert button"
        Me.chkShowConvertButton.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Image = My.Resources.Resources.Alert11
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(365, 260)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(97, 52)
        Me.btnSave.TabIndex = 14
        Me.btnSave.Text = "Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = My.Resources.Resources.Alert05
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(478, 260)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(97, 52)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frm_SettingsPLY
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(590, 325)
        Me.Controls.Add(Me.lblPLYViewerPath)
        Me.Controls.Add(Me.txtPLYViewerPath)
        Me.Controls.Add(Me.lblPLYViewerEXE)
        Me.Controls.Add(Me.txtPLYViewerEXE)
        Me.Controls.Add(Me.lblPLYServerEXE)
        Me.Controls.Add(Me.txtPLYServerEXE)
        Me.Controls.Add(Me.lblPLYServerScript)
        Me.Controls.Add(Me.txtPLYServerScript)
        Me.Controls.Add(Me.lblPLYServerExport)
        Me.Controls.Add(Me.txtPLYServerExport)
        Me.Controls.Add(Me.lblPLYServerExportParameter)
        Me.Controls.Add(Me.txtPLYServerExportParameter)
        Me.Controls.Add(Me.chkCRLF)
        Me.Controls.Add(Me.chkShowConvertButton)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_SettingsPLY"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PLY-Viewer Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPLYViewerPath As System.Windows.Forms.Label
    Friend WithEvents txtPLYViewerPath As System.Windows.Forms.TextBox
    Friend WithEvents lblPLYViewerEXE As System.Windows.Forms.Label
    Friend WithEvents txtPLYViewerEXE As System.Windows.Forms.TextBox
    Friend WithEvents lblPLYServerEXE As System.Windows.Forms.Label
    Friend WithEvents txtPLYServerEXE As System.Windows.Forms.TextBox
    Friend WithEvents lblPLYServerScript As System.Windows.Forms.Label
    Friend WithEvents txtPLYServerScript As System.Windows.Forms.TextBox
    Friend WithEvents lblPLYServerExport As System.Windows.Forms.Label
    Friend WithEvents txtPLYServerExport As System.Windows.Forms.TextBox
    Friend WithEvents lblPLYServerExportParameter As System.Windows.Forms.Label
    Friend WithEvents txtPLYServerExportParameter As System.Windows.Forms.TextBox
    Friend WithEvents chkCRLF As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowConvertButton As System.Windows.Forms.CheckBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
