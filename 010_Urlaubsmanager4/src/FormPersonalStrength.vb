''' <summary>
''' Dialog whose two boolean properties read and write the check boxes directly, so no separate
''' field holds the values.
''' </summary>
Public Class FormPersonalStrength

    Public Property AppliedEntries() As Boolean
        Get
            Return Me.chkAppliedEntries.Checked
        End Get
        Set(ByVal value As Boolean)
            Me.chkAppliedEntries.Checked = value
        End Set
    End Property

    Public Property HalfDayEntries() As Boolean
        Get
            Return Me.chkHalfEntries.Checked
        End Get
        Set(ByVal value As Boolean)
            Me.chkHalfEntries.Checked = value
        End Set
    End Property


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Closing is the only action taken; the choices stay in the check boxes themselves.
        Me.Close()
    End Sub
End Class
