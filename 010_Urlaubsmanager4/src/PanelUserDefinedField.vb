' Shows one custom field as a label with a tooltip and an input control chosen by the field's
' UDFClass: a numeric box for "NUMERIC", a text box for "TEXT" and a combo box for "LISTVALUE".
' The field comes from the second constructor. The Load handler sets the caption, shows the
' matching control and fills the combo box. Value reads and writes that same control. Because the
' combo box is filled only on Load, setting Value for a list field before loading finds no items
' and changes nothing. Without a field, Value returns "" and ignores writes.
Imports EvroLor.AbsenceManagement
Public Class PanelUserDefinedField
    Private _customFieldType As CustomField
    Private _value As String
    Public ReadOnly Property FieldType As CustomField
        Get
            Return _customFieldType
        End Get
    End Property

    Public Property Value As String
        Get
            If _customFieldType Is Nothing Then Return ""
            Select Case _customFieldType.UDFClass
                Case "NUMERIC"
                    Return numNUMERIC.Value.ToString()
                Case "TEXT"
                    Return txtText.Text
                Case "LISTVALUE"
                    Return cboListValue.SelectedItem
                Case Else
                    Return _value
            End Select
        End Get
        Set(value As String)
            If _customFieldType Is Nothing Then Exit Property
            Select Case _customFieldType.UDFClass
                Case "NUMERIC"
                    ' The parse result goes straight into the numeric control, and text that
                    ' cannot be parsed, such as "abc", leaves it at 0.
                    If Not Decimal.TryParse(value, numNUMERIC.Value) Then numNUMERIC.Value = 0D
                Case "TEXT"
                    txtText.Text = If(value, String.Empty)
                Case "LISTVALUE"
                    ' A value that is not in the list is ignored, so the current selection stays.
                    If cboListValue.Items.Contains(value) Then _
                        cboListValue.SelectedItem = value
            End Select
        End Set
    End Property

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        _customFieldType = Nothing
    End Sub

    Public Sub New(customFieldType As CustomField)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        _customFieldType = customFieldType
    End Sub

    Private Sub PanelUserDefinedField_Load(sender As Object, e As EventArgs) Handles Me.Load
        If _customFieldType Is Nothing Then Exit Sub
        lblCustomFieldName.Text = _customFieldType.Name
        Dim hintLabel As New ToolTip
        hintLabel.SetToolTip(lblCustomFieldName, _customFieldType.Description)

        numNUMERIC.Visible = _customFieldType.UDFClass = "NUMERIC"
        txtText.Visible = _customFieldType.UDFClass = "TEXT"
        cboListValue.Visible = _customFieldType.UDFClass = "LISTVALUE"

        If cboListValue.Visible Then
            ' ListOfValues holds one entry per line, and each entry is trimmed, so " A" becomes
            ' "A"; blank lines become empty items.
            For Each value As String In _customFieldType.ListOfValues.Split({Environment.NewLine}, StringSplitOptions.None)
                cboListValue.Items.Add(value.Trim())
            Next
            ' The first entry is preselected, so reading Value right after loading gives it
            ' instead of no selection.
            If cboListValue.Items.Count <> 0 Then _
                cboListValue.SelectedIndex = 0
        End If
    End Sub
End Class
