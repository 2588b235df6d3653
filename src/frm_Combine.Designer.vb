<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Combine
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
        Me.imgCombine = New System.Windows.Forms.PictureBox()
        CType(Me.imgCombine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imgCombine
        '
        Me.imgCombine.BackColor = System.Drawing.Color.Black
        Me.imgCombine.Dock = System.Windows.Forms.DockStyle.Fill
        Me.imgCombine.Name = "imgCombine"
        Me.imgCombine.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgCombine.TabIndex = 0
        Me.imgCombine.TabStop = False
        '
        'frm_Combine
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.imgCombine)
        Me.Name = "frm_Combine"
        Me.Text = "Combine"
        CType(Me.imgCombine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents imgCombine As System.Windows.Forms.PictureBox
End Class
