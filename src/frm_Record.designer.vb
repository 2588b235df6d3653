<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Record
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

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Record))
        Me.lblDepth = New System.Windows.Forms.Label()
        Me.chkFlipPLY = New System.Windows.Forms.CheckBox()
        Me.pbStatus = New System.Windows.Forms.ProgressBar()
        Me.btnMeshlabServer = New System.Windows.Forms.Button()
        Me.btnSaveR3D = New System.Windows.Forms.Button()
        Me.btnSavePLY = New System.Windows.Forms.Button()
        Me.imgCurrent = New System.Windows.Forms.PictureBox()
        Me.imgDisplay = New System.Windows.Forms.PictureBox()
        Me.btnExportNOMODIFY = New System.Windows.Forms.Button()
        Me.btnExportPLY = New System.Windows.Forms.Button()
        Me.imgColor = New System.Windows.Forms.PictureBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.imgAnzeige = New System.Windows.Forms.PictureBox()
        CType(Me.imgCurrent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDisplay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgAnzeige, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDepth
        '
        Me.lblDepth.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepth.Location = New System.Drawing.Point(856, 521)
        Me.lblDepth.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDepth.Name = "lblDepth"
        Me.lblDepth.Size = New System.Drawing.Size(171, 21)
        Me.lblDepth.TabIndex = 32
        Me.lblDepth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkFlipPLY
        '
        Me.chkFlipPLY.AutoSize = True
        Me.chkFlipPLY.Checked = True
        Me.chkFlipPLY.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFlipPLY.ForeColor = System.Drawing.Color.White
        Me.chkFlipPLY.Location = New System.Drawing.Point(739, 19)
        Me.chkFlipPLY.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFlipPLY.Name = "chkFlipPLY"
        Me.chkFlipPLY.Size = New System.Drawing.Size(65, 17)
        Me.chkFlipPLY.TabIndex = 39
        Me.chkFlipPLY.Text = "Flip PLY"
        Me.chkFlipPLY.UseVisualStyleBackColor = True
        '
        'pbStatus
        '
        Me.pbStatus.Location = New System.Drawing.Point(575, 500)
        Me.pbStatus.Margin = New System.Windows.Forms.Padding(4)
        Me.pbStatus.Name = "pbStatus"
        Me.pbStatus.Size = New System.Drawing.Size(253, 21)
        Me.pbStatus.TabIndex = 42
        Me.pbStatus.Visible = False
        '
        'btnMeshlabServer
        '
        Me.btnMeshlabServer.Image = My.Resources.Resources.App_24
        Me.btnMeshlabServer.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnMeshlabServer.Location = New System.Drawing.Point(721, 210)
        Me.btnMeshlabServer.Margin = New System.Windows.Forms.Padding(4)
        Me.btnMeshlabServer.Name = "btnMeshlabServer"
        Me.btnMeshlabServer.Size = New System.Drawing.Size(107, 57)
        Me.btnMeshlabServer.TabIndex = 49
        Me.btnMeshlabServer.Text = "Convert"
        Me.btnMeshlabServer.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnMeshlabServer.UseVisualStyleBackColor = True
        '
        'btnSaveR3D
        '
        Me.btnSaveR3D.Image = My.Resources.Resources.Disc02
        Me.btnSaveR3D.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSaveR3D.Location = New System.Drawing.Point(721, 420)
        Me.btnSaveR3D.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSaveR3D.Name = "btnSaveR3D"
        Me.btnSaveR3D.Size = New System.Drawing.Size(107, 62)
        Me.btnSaveR3D.TabIndex = 48
        Me.btnSaveR3D.Text = "Save R3D to Client"
        Me.btnSaveR3D.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSaveR3D.UseVisualStyleBackColor = True
        '
        'btnSavePLY
        '
        Me.btnSavePLY.Image = My.Resources.Resources.Disc02
        Me.btnSavePLY.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSavePLY.Location = New System.Drawing.Point(721, 328)
        Me.btnSavePLY.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSavePLY.Name = "btnSavePLY"
        Me.btnSavePLY.Size = New System.Drawing.Size(107, 62)
        Me.btnSavePLY.TabIndex = 40
        Me.btnSavePLY.Text = "Save PLY to Client"
        Me.btnSavePLY.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSavePLY.UseVisualStyleBackColor = True
        '
        'imgCurrent
        '
        Me.imgCurrent.Location = New System.Drawing.Point(377, 502)
        Me.imgCurrent.Margin = New System.Windows.Forms.Padding(4)
        Me.imgCurrent.Name = "imgCurrent"
        Me.imgCurrent.Size = New System.Drawing.Size(169, 119)
        Me.imgCurrent.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgCurrent.TabIndex = 38
        Me.imgCurrent.TabStop = False
        '
        'imgDisplay
        '
        Me.imgDisplay.Location = New System.Drawing.Point(200, 502)
        Me.imgDisplay.Margin = New System.Windows.Forms.Padding(4)
        Me.imgDisplay.Name = "imgDisplay"
        Me.imgDisplay.Size = New System.Drawing.Size(169, 119)
        Me.imgDisplay.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgDisplay.TabIndex = 37
        Me.imgDisplay.TabStop = False
        '
        'btnExportNOMODIFY
        '
        Me.btnExportNOMODIFY.Image = My.Resources.Resources.File30
        Me.btnExportNOMODIFY.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnExportNOMODIFY.Location = New System.Drawing.Point(721, 121)
        Me.btnExportNOMODIFY.Margin = New System.Windows.Forms.Padding(4)
        Me.btnExportNOMODIFY.Name = "btnExportNOMODIFY"
        Me.btnExportNOMODIFY.Size = New System.Drawing.Size(107, 57)
        Me.btnExportNOMODIFY.TabIndex = 36
        Me.btnExportNOMODIFY.Text = "PLY Color"
        Me.btnExportNOMODIFY.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnExportNOMODIFY.UseVisualStyleBackColor = True
        '
        'btnExportPLY
        '
        Me.btnExportPLY.Image = My.Resources.Resources.File30
        Me.btnExportPLY.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnExportPLY.Location = New System.Drawing.Point(721, 44)
        Me.btnExportPLY.Margin = New System.Windows.Forms.Padding(4)
        Me.btnExportPLY.Name = "btnExportPLY"
        Me.btnExportPLY.Size = New System.Drawing.Size(107, 57)
        Me.btnExportPLY.TabIndex = 34
        Me.btnExportPLY.Text = "PLY grey"
        Me.btnExportPLY.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnExportPLY.UseVisualStyleBackColor = True
        '
        'imgColor
        '
        Me.imgColor.Location = New System.Drawing.Point(22, 502)
        Me.imgColor.Margin = New System.Windows.Forms.Padding(4)
        Me.imgColor.Name = "imgColor"
        Me.imgColor.Size = New System.Drawing.Size(169, 119)
        Me.imgColor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgColor.TabIndex = 33
        Me.imgColor.TabStop = False
        '
        'btnSave
        '
        Me.btnSave.Image = My.Resources.Resources.Disc02
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(606, 545)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(107, 64)
        Me.btnSave.TabIndex = 31
        Me.btnSave.Text = "Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Image = My.Resources.Resources.Alert05
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(721, 544)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(107, 65)
        Me.btnCancel.TabIndex = 30
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'imgAnzeige
        '
        Me.imgAnzeige.Location = New System.Drawing.Point(21, 14)
        Me.imgAnzeige.Margin = New System.Windows.Forms.Padding(4)
        Me.imgAnzeige.Name = "imgAnzeige"
        Me.imgAnzeige.Size = New System.Drawing.Size(640, 480)
        Me.imgAnzeige.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgAnzeige.TabIndex = 29
        Me.imgAnzeige.TabStop = False
        '
        'frm_Record
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(861, 637)
        Me.Controls.Add(Me.btnMeshlabServer)
        Me.Controls.Add(Me.btnSaveR3D)
        Me.Controls.Add(Me.pbStatus)
        Me.Controls.Add(Me.btnSavePLY)
        Me.Controls.Add(Me.chkFlipPLY)
        Me.Controls.Add(Me.imgCurrent)
        Me.Controls.Add(Me.imgDisplay)
        Me.Controls.Add(Me.btnExportNOMODIFY)
        Me.Controls.Add(Me.btnExportPLY)
        Me.Controls.Add(Me.imgColor)
        Me.Controls.Add(Me.lblDepth)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.imgAnzeige)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Record"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Record"
        CType(Me.imgCurrent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDisplay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgAnzeige, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents imgAnzeige As PictureBox
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnSave As Button
    Private WithEvents lblDepth As Label
    Friend WithEvents imgColor As PictureBox
    Friend WithEvents btnExportPLY As Button
    Friend WithEvents btnExportNOMODIFY As Button
    Friend WithEvents imgDisplay As PictureBox
    Friend WithEvents imgCurrent As PictureBox
    Friend WithEvents chkFlipPLY As CheckBox
    Friend WithEvents btnSavePLY As Button
    Friend WithEvents pbStatus As ProgressBar
    Friend WithEvents btnSaveR3D As Button
    Friend WithEvents btnMeshlabServer As Button
End Class
