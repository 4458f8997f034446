''' <summary>
''' Shows a license text loaded as RTF from the embedded resources and returns the user's choice to
''' the caller through DialogResult.
''' </summary>
Public Class FormNetworkUpdate

#Region " Form Control "


    Private Sub FormNetworkUpdate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RichTextBox1.Rtf = My.Resources.EULA_UM_ZE__2017_06
    End Sub

    Private Sub btnRelease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelease.Click
        ' Setting DialogResult on a modally shown form closes it, and ShowDialog returns OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

#End Region

End Class
