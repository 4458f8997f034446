''' <summary>
''' Lets the user pick an export folder and format, and hands them back through two public fields.
''' The folder button puts the chosen path into the folder text box only when the browser returns
''' OK. The export button copies both controls' text into the fields and sets DialogResult to OK, so
''' callers should read them after that result.
''' </summary>
Public Class FormExportReport
    Public outputFolder As String
    Public outputFormat As String

    Private Sub FormExportReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btnSelectFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectFolder.Click
        Dim FBD As New FolderBrowserDialog()
        If FBD.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.tbOutputFolder.Text = FBD.SelectedPath
        End If
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        outputFolder = Me.tbOutputFolder.Text
        outputFormat = Me.cbOutputFormat.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
