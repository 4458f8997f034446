''' <summary>
''' Loading window whose two text properties set their labels and pump pending messages, so the new
''' text paints while the caller keeps the UI thread busy.
''' </summary>
Public Class FormLoading

    Public Property LoadingText() As String
        Get
            Return Me.lblLoading.Text
        End Get
        Set(ByVal value As String)
            Me.lblLoading.Text = value
            Application.DoEvents()
        End Set
    End Property

    Public Property ElementText() As String
        Get
            Return Me.lblLoadingText.Text
        End Get
        Set(ByVal value As String)
            Me.lblLoadingText.Text = value
            Application.DoEvents()
        End Set
    End Property

End Class
