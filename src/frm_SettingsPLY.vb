Imports BodyScanK.INI.bas_INI_Function

''' <summary>
''' The PLY viewer and converter settings, section PLYSettings of the INI file. Each key is read
''' with the default its reader uses.
''' </summary>
Public Class frm_SettingsPLY
    ''' <summary>
    ''' Closes without writing anything, as in frm_Settings.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Close is the only step, so any edits in the boxes are dropped and the INI file stays as
        ' it was.
        Close()
    End Sub

    ''' <summary>
    ''' Missing keys leave the six path boxes empty and both check boxes ticked, so on a fresh INI
    ''' file CRLF and the convert button both start out switched on.
    ''' </summary>
    Private Sub frm_SettingsPLY_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtPLYViewerPath.Text = INI_Read_String("PLYSettings", "PLYViewerPath", "")
        txtPLYViewerEXE.Text = INI_Read_String("PLYSettings", "PLYViewerEXE", "")
        txtPLYServerEXE.Text = INI_Read_String("PLYSettings", "PLYServerEXE", "")
        txtPLYServerScript.Text = INI_Read_String("PLYSettings", "PLYServerScript", "")
        txtPLYServerExport.Text = INI_Read_String("PLYSettings", "PLYServerExport", "")
        txtPLYServerExportParameter.Text = INI_Read_String("PLYSettings", "PLYServerExportParameter", "")
        ' Check boxes go through the Boolean reader and writer, while the path boxes use the
        ' String ones, so a key keeps the same type when it is written back.
        chkCRLF.Checked = INI_Read_Boolean("PLYSettings", "CRLF", True)
        chkShowConvertButton.Checked = INI_Read_Boolean("PLYSettings", "ShowConvertButton", True)
    End Sub

    ''' <summary>
    ''' Writes all eight keys back, whether or not they changed. The text is stored exactly as
    ''' typed, with no check that a path or executable exists, and an empty box is saved as an empty
    ''' value.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        INI_Write_String("PLYSettings", "PLYViewerPath", txtPLYViewerPath.Text)
        INI_Write_String("PLYSettings", "PLYViewerEXE", txtPLYViewerEXE.Text)
        INI_Write_String("PLYSettings", "PLYServerEXE", txtPLYServerEXE.Text)
        INI_Write_String("PLYSettings", "PLYServerScript", txtPLYServerScript.Text)
        INI_Write_String("PLYSettings", "PLYServerExport", txtPLYServerExport.Text)
        INI_Write_String("PLYSettings", "PLYServerExportParameter", txtPLYServerExportParameter.Text)
        INI_Write_Boolean("PLYSettings", "CRLF", chkCRLF.Checked)
        INI_Write_Boolean("PLYSettings", "ShowConvertButton", chkShowConvertButton.Checked)
        ' Close is reached only after all eight writes, so if a write throws, the form stays open.
        Close()
    End Sub
End Class
