''' <summary>
''' Shows an about dialog: on load it fills its labels from the assembly's application info and the
''' executable file, and the OK button both closes and disposes the form.
''' </summary>
Public Class FormAbout

    Private Sub FormAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.lblVersionInfo.Text = My.Application.Info.Version.ToString
        Me.lblProduktInfo.Text = My.Application.Info.ProductName
        ' The release date is the executable's last write time, date part only, so it changes
        ' whenever that file is rewritten.
        Me.lblReleaseDateInfo.Text = New System.IO.FileInfo(System.Windows.Forms.Application.ExecutablePath).LastWriteTime.Date.ToShortDateString

        Me.lblCopyrightInfo.Text = My.Application.Info.Trademark & " " & _
                                   My.Application.Info.Copyright & ControlChars.NewLine & _
                                   My.Application.Info.CompanyName & ControlChars.NewLine & _
                                   "Musterweg 1" & ControlChars.NewLine & _
                                   "12345 Musterstadt" & ControlChars.NewLine & _
                                   "Germany"

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Me.Close()
        Me.Dispose()

    End Sub
End Class
