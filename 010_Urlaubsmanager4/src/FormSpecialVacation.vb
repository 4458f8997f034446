''' <summary>
''' Dialog that edits a decimal amount and a comment under a caption the caller supplies. The caller
''' sets Label, Val, StepVal and Comment, shows the form, then checks Saved after it closes to
''' decide whether to read back Val and Comment.
''' </summary>
Public Class FormSpecialVacation
    Private _label As String = String.Empty
    Public Saved As Boolean = False

    Private Sub FormSpecialVacation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The caption is copied only at load, so Label must be set before the form is shown.
        Me.Text = _label
        Me.lblCurrentCharge.Text = _label
    End Sub

    Public Property Label As String
        Get
            Return _label
        End Get
        Set(value As String)
            _label = value
        End Set
    End Property

    Public Property Val As Decimal
        Get
            Return numChargeValue.Value
        End Get
        Set(value As Decimal)
            numChargeValue.Value = value
        End Set
    End Property

    Public Property StepVal As Decimal
        Get
            Return numChargeValue.Increment
        End Get
        Set(value As Decimal)
            numChargeValue.Increment = value
        End Set
    End Property

    Public Property Comment As String
        Get
            Return txtComment.Text
        End Get
        Set(value As String)
            txtComment.Text = value
        End Set
    End Property

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Resetting to False means a cancel after an earlier OK still reports nothing saved.
        Saved = False
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Saved = True
        Me.Close()
    End Sub
End Class
