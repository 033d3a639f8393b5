''' <summary>
''' Loading the form runs GetCompInfo, then meminfo; Save passes the path picked in the save dialog
''' to WriteCompInfo, and writes nothing if the dialog is cancelled.
''' </summary>
Public Class Sysinfo

    Private Sub Sysinfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetCompInfo()
        meminfo()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            WriteCompInfo(SaveFileDialog1.FileName)
        End If
    End Sub

End Class
