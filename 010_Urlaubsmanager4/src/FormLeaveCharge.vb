''' <summary>
''' Dialog for editing one decimal charge: the caller sets Label, Val and StepVal, shows the form,
''' then reads Saved and Val after it closes. Val and StepVal pass straight through to the numeric
''' control, while Label reaches the title and caption only when the form loads.
''' </summary>
Public Class FormLeaveCharge

    Private _label As String = String.Empty
    Private _val As Decimal = 0
    Public Saved As Boolean = False

    Private Sub FormLeaveCharge_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' A Label set after the form is shown never reaches the title or caption.
        Me.Text = _label
        lblCurrentCharge.Text = _label
    End Sub

    Public Property Label() As String
        Get
            Return _label
        End Get
        Set(ByVal value As String)
            _label = value
        End Set
    End Property

    Public Property Val() As Decimal
        Get
            Return numChargeValue.Value
        End Get
        Set(ByVal value As Decimal)
            numChargeValue.Value = value
        End Set
    End Property

    Public Property StepVal() As Decimal
        Get
            Return numChargeValue.Increment
        End Get
        Set(ByVal value As Decimal)
            numChargeValue.Increment = value
        End Set
    End Property

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Saved = False
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Saved = True
        Me.Close()
    End Sub
End Class
