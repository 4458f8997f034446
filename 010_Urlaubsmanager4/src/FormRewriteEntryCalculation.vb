''' <summary>
''' Lets the user choose how entries are rewritten: none, all, only future ones, or those from a
''' chosen date. The date picker starts at January 1 of the current year and is enabled only while
''' the from-date option is checked. Continue packs the checked option into an immutable Choice,
''' stores it for the Result property and closes the form, so callers read Result after the dialog
''' has closed. If the form is closed any other way, Result keeps its initial None value with
''' DateTime.MinValue.
''' </summary>
Public Class FormRewriteEntryCalculation

    Public Enum RewriteSelection
        None = 0
        All = 1
        Future = 2
        FromDate = 3
    End Enum

    Private Sub RadioButtonSelectionChanged(sender As Object, e As EventArgs) Handles rbNone.CheckedChanged, rbFuture.CheckedChanged, rbTime.CheckedChanged, rbAll.CheckedChanged
        ' CheckedChanged fires both for the button being unchecked and for the one being checked,
        ' so only the checked sender updates the picker.
        If CType(sender, RadioButton).Checked Then
            dpLowerBound.Enabled = rbTime.Checked
        End If
    End Sub

    Private Sub FormRewriteEntryCalculation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dpLowerBound.Value = New DateTime(DateTime.Today.Year, 1, 1)
    End Sub

    Public ReadOnly Property Result As Choice
        Get
            Return _result
        End Get
    End Property

    Public Class Choice
        Public ReadOnly Property FromDate As DateTime
            Get
                Return _fromdate
            End Get
        End Property

        Public ReadOnly Property Value As RewriteSelection
            Get
                Return _value
            End Get
        End Property
        Private _fromdate As DateTime
        Private _value As RewriteSelection

        Public Sub New(v As RewriteSelection, fd As DateTime)
            _value = v
            _fromdate = fd
        End Sub

    End Class

    ''' <summary>
    ''' Default result if Continue is never pressed.
    ''' </summary>
    Private _result As Choice = New Choice(RewriteSelection.None, DateTime.MinValue)

    Private Sub btnContinue_Click(sender As Object, e As EventArgs) Handles btnContinue.Click
        If rbNone.Checked Then
            _result = New Choice(RewriteSelection.None, DateTime.MinValue)
        ElseIf rbAll.Checked Then
            _result = New Choice(RewriteSelection.All, DateTime.MinValue)
        ElseIf rbFuture.Checked Then
            _result = New Choice(RewriteSelection.Future, DateTime.MinValue)
        ElseIf rbTime.Checked Then
            ' Only FromDate carries a real date; the other choices store DateTime.MinValue. If no
            ' option is checked, the previous result is kept.
            _result = New Choice(RewriteSelection.FromDate, Me.dpLowerBound.Value)
        End If
        Me.Close()
    End Sub


End Class
