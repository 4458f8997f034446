' Hosts a ReportViewer whose local report is selected by an embedded resource name, and carries
' the list views, grid, users, dates, year, organisational unit and filters that callers assign
' through properties before the report is shown. The buttons close the form, export the rendered
' report through the viewer's export dialog as Word, Excel or PDF, or open its print dialog. Two
' comparers supply orderings: one sorts users by birthday month and day, and LocComparer sorts
' calendar entries by organisational unit, surname, absence name and start.
Imports Microsoft.Reporting.WinForms
Imports log4net
Imports DevComponents.DotNetBar
Imports EvroLor.Utils
Imports EvroLor.UserManagement
Imports DevComponents.DotNetBar.Controls

Partial Public Class FormReportViewer
    Inherits Office2007Form
#Region "class level variable"


#End Region
#Region "property of class"


    ''' <summary>
    ''' Has no backing field of its own and reads and writes LocalReport.ReportEmbeddedResource
    ''' directly, so setting it changes which embedded report definition the viewer renders.
    ''' </summary>
    Public Property [ReportResource] As String
        Get
            Return Me.ReportViewer.LocalReport.ReportEmbeddedResource
        End Get
        Set(value As String)
            Me.ReportViewer.LocalReport.ReportEmbeddedResource = value
        End Set
    End Property

    Public Property [Parameters] As String
        Get
            Return _parameters
        End Get
        Set(value As String)
            _parameters = value
        End Set
    End Property

    ''' <summary>
    ''' This and the other ListView properties store the caller's control reference as is, so later
    ''' changes to that control's items remain visible through the property.
    ''' </summary>
    Public Property [LSTV] As ListView
        Get
            Return _lst
        End Get
        Set(ByVal Value As ListView)
            _lst = Value
        End Set
    End Property

    Public Property [LSTVMes] As ListView
        Get
            Return _lstMes
        End Get
        Set(ByVal Value As ListView)
            _lstMes = Value
        End Set
    End Property
    Public Property [LSTVRemLeave] As ListView
        Get
            Return _lstRemainingLeave
        End Get
        Set(ByVal Value As ListView)
            _lstRemainingLeave = Value
        End Set
    End Property

    Property [LSTVCurrentEntries] As ListView
        Get
            Return _lstCurrentEntries
        End Get
        Set(ByVal value As ListView)
            _lstCurrentEntries = value
        End Set
    End Property

    Property [LSTVAllEntries] As ListView
        Get
            Return _lstAllEntries
        End Get
        Set(ByVal value As ListView)
            _lstAllEntries = value
        End Set
    End Property

    Public Property [LSTVTotals] As ListView
        Get
            Return _lstTotals
        End Get
        Set(ByVal Value As ListView)
            _lstTotals = Value
        End Set
    End Property
    Public Property [LSTVUserOvertime] As ListView
        Get
            Return _lstUserOvertime
        End Get
        Set(ByVal Value As ListView)
            _lstUserOvertime = Value
        End Set
    End Property

    Public Property [LSTVEmployees] As ListView
        Get
            Return _lstEmployees
        End Get
        Set(ByVal Value As ListView)
            _lstEmployees = Value
        End Set
    End Property

    Public Property [LSTVAway] As ListView
        Get
            Return _lstvAway
        End Get
        Set(ByVal Value As ListView)
            _lstvAway = Value
        End Set
    End Property

    Public Property [LSTVPresent] As ListView
        Get
            Return _lstvPresent
        End Get
        Set(ByVal Value As ListView)
            _lstvPresent = Value
        End Set
    End Property

    ''' <summary>
    ''' User and SelectedUser use two separate fields, so setting one leaves the other unchanged.
    ''' </summary>
    Public Property [User] As AbsenceUser
        Get
            Return _usr
        End Get
        Set(value As AbsenceUser)
            _usr = value
        End Set
    End Property

    Public Property [StartDate] As Date
        Get
            Return _startDate
        End Get
        Set(value As Date)
            _startDate = value
        End Set
    End Property

    Public Property [EndDate] As Date
        Get
            Return _endDate
        End Get
        Set(value As Date)
            _endDate = value
        End Set
    End Property

    ''' <summary>
    ''' The year and the unit ID are stored without any range check, so zero or negative values are
    ''' kept exactly as given.
    ''' </summary>
    Public Property [SelectedYear] As Integer
        Get
            Return _selectedYear
        End Get
        Set(value As Integer)
            _selectedYear = value
        End Set
    End Property

    Public Property [SelectedOrgUnitID] As Integer
        Get
            Return _selectedOrgUnitID
        End Get
        Set(value As Integer)
            _selectedOrgUnitID = value
        End Set
    End Property

    Public Property [SelectedOrgUnit] As EvroLor.UserManagement.OrganisationalUnit
        Get
            Return _selectedOrgUnit
        End Get
        Set(value As EvroLor.UserManagement.OrganisationalUnit)
            _selectedOrgUnit = value
        End Set
    End Property

    Public Property [SelectedUser] As AbsenceUser
        Get
            Return _selectedUser
        End Get
        Set(value As AbsenceUser)
            _selectedUser = value
        End Set
    End Property

    Public Property [SelectedAbsence] As CalendarEntryType
        Get
            Return _selectedAbsence
        End Get
        Set(value As CalendarEntryType)
            _selectedAbsence = value
        End Set
    End Property

    Public Property [SelectedStatus] As String
        Get
            Return _selectedStatus
        End Get
        Set(value As String)
            _selectedStatus = Value
        End Set
    End Property

    Public Property [DeadLine] As Date
        Get
            Return _deadLine
        End Get
        Set(value As Date)
            _deadLine = value
        End Set
    End Property

    Public Property [DGUsers] As DataGridViewX
        Get
            Return _dgUsers
        End Get
        Set(value As DataGridViewX)
            _dgUsers = value
        End Set
    End Property

#End Region

#Region "event handlers"
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnExportWord_Click(sender As System.Object, e As System.EventArgs) Handles btnExportWord.Click
        ' Lists the rendering extensions that the local report offers and picks the first one
        ' whose Name matches; if none matches, Array.Find yields Nothing, and that is what
        ' ExportDialog receives.
        Dim renderingExtensions As RenderingExtension() = Me.ReportViewer.LocalReport.ListRenderingExtensions()
        ' The comparison ignores case and needs the whole name to match, so "word" matches but a
        ' longer extension name that only begins with Word does not.
        Dim Word As RenderingExtension = Array.Find(renderingExtensions, Function(ex As RenderingExtension) ex.Name.Equals("Word", StringComparison.InvariantCultureIgnoreCase))
        Me.ReportViewer.ExportDialog(Word)
    End Sub

    Private Sub btnExportExcel_Click(sender As System.Object, e As System.EventArgs) Handles btnExportExcel.Click
        Dim renderingExtensions As RenderingExtension() = Me.ReportViewer.LocalReport.ListRenderingExtensions()
        ' Follows the same lookup as the Word export, with the name "Excel".
        Dim Excel As RenderingExtension = Array.Find(renderingExtensions, Function(ex As RenderingExtension) ex.Name.Equals("Excel", StringComparison.InvariantCultureIgnoreCase))
        Me.ReportViewer.ExportDialog(Excel)
    End Sub

    Private Sub btnExportPDF_Click(sender As System.Object, e As System.EventArgs) Handles btnExportPDF.Click
        Dim renderingExtensions As RenderingExtension() = Me.ReportViewer.LocalReport.ListRenderingExtensions()
        ' Follows the same lookup as the Word export, with the name "PDF".
        Dim PDF As RenderingExtension = Array.Find(renderingExtensions, Function(ex As RenderingExtension) ex.Name.Equals("PDF", StringComparison.InvariantCultureIgnoreCase))
        Me.ReportViewer.ExportDialog(PDF)
    End Sub

    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click
        ' Leaves printer selection and printing to the viewer's own dialog.
        Me.ReportViewer.PrintDialog()
    End Sub
#End Region

#Region "methods"
    ''' <summary>
    ''' Orders users by the day of the year of their birthday. A birth year of 1900 counts as no
    ''' known birthday, and such users sort after every other user. Two such users compare as equal.
    ''' </summary>
    Private Function compareUserBirthdays(user1 As EvroLor.UserManagement.User, user2 As EvroLor.UserManagement.User) As Integer
        If user1.Birthday.Year = 1900 Then
            If user2.Birthday.Year = 1900 Then
                Return 0
            Else
                Return 1
            End If
        Else
            If user2.Birthday.Year = 1900 Then
                Return -1
            Else
                ' Both dates are rebuilt in 2104, a leap year, so 29 February is a valid date and
                ' the birth year drops out of the comparison. For example, 1980-03-05 against
                ' 1995-01-20 becomes 2104-03-05 against 2104-01-20, which gives a positive result,
                ' so the January birthday sorts first.
                Return New Date(2104, user1.Birthday.Month, user1.Birthday.Day).CompareTo(New Date(2104, user2.Birthday.Month, user2.Birthday.Day))
            End If
        End If
    End Function
#End Region

End Class
''' <summary>
''' Sorts calendar entries by a chain of keys. Each entry's User must actually be a User, or the
''' CType conversion throws.
''' </summary>
Class LocComparer
    Implements IComparer(Of CalendarEntry)
    Public Function Compare(ByVal x As CalendarEntry, ByVal y As CalendarEntry) As Integer Implements IComparer(Of CalendarEntry).Compare

        Dim returnVal As Integer = 0
        ' Checks the four keys in a fixed order and returns the first non-zero result:
        ' organisational unit name, then surname, then absence type name, then entry start. For
        ' example, with the same unit and surname, names "A" and "B" return a negative value
        ' before the start dates are ever compared.
        For iLoc = 0 To 3
            If iLoc = 0 Then
                ' String.Compare here is culture-sensitive and treats Nothing as less than any
                ' string, so a unit with no name sorts first.
                returnVal = String.Compare(CType(x.User, User).OrgUnit.Name,
                    CType(y.User, User).OrgUnit.Name)
            ElseIf iLoc = 1 Then
                returnVal = String.Compare(CType(x.User, User).SurName, CType(y.User, User).SurName)
            ElseIf iLoc = 2 Then
                returnVal = String.Compare(x.Type.AbsName, y.Type.AbsName)
            ElseIf iLoc = 3 Then
                returnVal = Date.Compare(x.EntryStart, y.EntryStart)
            End If
            If returnVal <> 0 Then
                Return returnVal
            End If
        Next
        ' This line is reached only when all four keys are equal, so the result is 0.
        Return returnVal
    End Function
End Class
