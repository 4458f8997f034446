''' <summary>
''' Charge dialog with a checkbox for using a default: the caller sets Label, Val, Def and StepVal,
''' shows the form, then reads Saved, Def and Val once it closes. Checking the box disables the
''' numeric field, but Val still returns that field's value, so the caller decides what Def means
''' for the charge.
''' </summary>
Public Class FormLeaveChargeWithCheckbox

    Private _label As String = String.Empty
    Private _val As Decimal = 0
    Public Saved As Boolean = False

    Private Sub FormLeaveCharge_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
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

    Public Property Def() As Boolean
        Get
            Return chkUseDefault.Checked
        End Get
        Set(ByVal value As Boolean)
            ' Setting Checked raises CheckedChanged only when the value actually changes, and that
            ' event is what enables or disables the numeric field.
            chkUseDefault.Checked = value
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
        ' Closing through the window's close box skips both buttons, so Saved keeps whatever value
        ' it already had.
        Saved = True
        Me.Close()
    End Sub

    Private Sub chkUseDefault_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseDefault.CheckedChanged
        numChargeValue.Enabled = Not chkUseDefault.Checked
    End Sub


End Class
