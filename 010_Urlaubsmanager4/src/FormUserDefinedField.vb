' Dialog for creating or editing one user-defined field of a calendar entry type: the caller sets
' UserDefinedField, CalendarEntryType and LiIndex before showing it, and Load copies the field
' into the controls. List values are added through a FormAddText sub-dialog and removed with the
' minus button. Save validates the name, writes the controls back into the same CustomField
' instance, raises onSaved with it and LiIndex, then closes.
Imports EvroLor.AbsenceManagement
Imports EvroLor.Utils

Public Class FormUserDefinedField
    Private _udf As New CustomField
    Private _valuesList As String
    Private _calendarEntryType As CalendarEntryType
    Private _index As Integer = 0

    Public Event onSaved(ByVal udf As CustomField, ByVal ind As Integer)

    Private Sub FormUserDefinedField_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitFields()
    End Sub


    Private Sub InitFields()
        ' A UDFClass other than these three values leaves the radio buttons as the designer set
        ' them.
        Select Case _udf.UDFClass
            Case "TEXT"
                rbtnText.Checked = True
            Case "NUMERIC"
                rbtnNumerical.Checked = True
            Case "LISTVALUE"
                rbtnListValue.Checked = True
        End Select

        ' Values are stored one per line, matching the vbCrLf joining in SaveUserField.
        Dim values() As String = _udf.ListOfValues.Split(New String() {Environment.NewLine}, StringSplitOptions.None)

        ' With LiIndex at -1 the list is neither cleared nor filled from the field.
        If LiIndex <> -1 Then
            lstDefaultListValues.Items.Clear()
            lstDefaultListValues.BeginUpdate()
            lstDefaultListValues.Items.AddRange(values)
            lstDefaultListValues.EndUpdate()
            lstDefaultListValues.Refresh()
        End If

        txtName.Text = _udf.Name
        txtDescription.Text = _udf.Description
        chkMandatoryField.Checked = _udf.IsMandatory
    End Sub

    Private Sub btnPlus_Click(sender As Object, e As EventArgs) Handles btnPlus.Click
        ' The modal sub-dialog returns each entered text through its onSave event into AddNewItem.
        Dim frm As New FormAddText()
        AddHandler frm.onSave, AddressOf AddNewItem
        frm.ShowDialog()
    End Sub

    Private Sub AddNewItem(ByVal item As String)
        ' Switching Sorted off and back on re-sorts the whole list, so the new item ends up in
        ' alphabetical order.
        lstDefaultListValues.Sorted = False
        lstDefaultListValues.BeginUpdate()
        lstDefaultListValues.Items.Add(item)
        lstDefaultListValues.Sorted = True
        lstDefaultListValues.EndUpdate()
    End Sub

    Private Sub SaveUserField()
        If txtName.Text = String.Empty Then
            MessageBox.Show(My.Resources.WORD_EnterName, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        ' Names longer than 50 characters are rejected before anything is written.
        If txtName.Text.Length > 50 Then
            MessageBox.Show(My.Resources.WORD_ImputIsTooLong, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        _valuesList = String.Empty

        ' Items are joined with CRLF, then the trims strip CR/LF from both ends, e.g. "", "A"
        ' gives CRLF A CRLF, stored as "A", so blank first or last items are lost.
        For inte As Integer = 0 To lstDefaultListValues.Items.Count - 1
            _valuesList += CStr(lstDefaultListValues.Items(inte)) + vbCrLf
        Next

        _valuesList = _valuesList.TrimEnd(vbCrLf.ToCharArray())
        _valuesList = _valuesList.TrimStart(vbCrLf.ToCharArray())

        ' The entry type must be set by the caller before saving, since its ID is copied here.
        _udf.CalendarEntryTypeID = _calendarEntryType.ID
        _udf.Name = txtName.Text
        _udf.Description = txtDescription.Text
        _udf.IsMandatory = chkMandatoryField.Checked
        _udf.ListOfValues = _valuesList
        ' If no radio button is checked, UDFClass keeps its earlier value.
        If rbtnListValue.Checked Then
            _udf.UDFClass = "LISTVALUE"
        ElseIf rbtnNumerical.Checked Then
            _udf.UDFClass = "NUMERIC"
        ElseIf rbtnText.Checked Then
            _udf.UDFClass = "TEXT"
        End If

        ' Listeners receive the edited instance itself plus the caller's index to place it back.
        RaiseEvent onSaved(_udf, _index)
        Close()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveUserField()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub btnMinus_Click(sender As Object, e As EventArgs) Handles btnMinus.Click
        If lstDefaultListValues.SelectedItems.Count > 0 Then
            ' Removing from the highest selected index down keeps the lower indices valid, e.g.
            ' with 1 and 3 selected, removing 3 first leaves item 1 in place.
            For inte As Integer = lstDefaultListValues.SelectedIndices.Count - 1 To 0 Step -1
                Dim ind As Integer = lstDefaultListValues.SelectedIndices(inte)
                lstDefaultListValues.Items.RemoveAt(ind)
            Next
        End If
    End Sub

    Public Property CalendarEntryType() As CalendarEntryType
        Get
            Return _calendarEntryType
        End Get
        Set(ByVal value As CalendarEntryType)
            _calendarEntryType = value
        End Set
    End Property

    Public Property UserDefinedField() As CustomField
        Get
            Return _udf
        End Get
        Set(ByVal value As CustomField)
            _udf = value
        End Set
    End Property

    ''' <summary>
    ''' Passed back unchanged with onSaved; -1 also turns off list loading in InitFields.
    ''' </summary>
    Public Property LiIndex() As Integer
        Get
            Return _index
        End Get
        Set(ByVal value As Integer)
            _index = value
        End Set
    End Property
End Class
