''' <summary>
''' One employee's row of the remaining leave reports (RemainingLeave.rdlc, RemainingLeaveYear.rdlc),
''' in days.
''' </summary>
Public Class RemainingLeaveObj
    Public Property PersonalNr As String
    Public Property EmployeeName As String
    Public Property OrgUnit As String
    Public Property Leave As Decimal
    Public Property SpecialLeave As Decimal
    Public Property LeaveOfPrevYear As Decimal
    Public Property Taken As Decimal
    Public Property Applied As Decimal
    Public Property Planned As Decimal
    Public Property PaidLeaveBeforeExpiry As Decimal
    Public Property PaidLeaveAfterExpiry As Decimal
    Public Property Sicknes As Decimal
    Public Property Total As Decimal
    Public Property ExpiredLeave As Decimal
    Public Property ActualRemainingLeave As Decimal
End Class

''' <summary>
''' The rows of a remaining leave report, the data source that the report viewer is handed.
''' </summary>
Public Class RemainingLeaveList
    Inherits List(Of RemainingLeaveObj)

    ''' <summary>
    ''' The row of the employee with this personal number and name, or Nothing.
    ''' </summary>
    Public Function GetRemainingLeaveByData(ByVal personalNr As String, ByVal employeeName As String) As RemainingLeaveObj
        Return Find(Function(o) o.PersonalNr = personalNr AndAlso o.EmployeeName = employeeName)
    End Function
End Class

''' <summary>
''' One employee's row of the overtime report (ReportOvertime), in hours.
''' </summary>
Public Class ReportOvertimeObj
    Public Property PersonalNr As String
    Public Property EmployeeName As String
    Public Property OrgUnit As String
    Public Property OvertimeOfPrevYear As Decimal
    Public Property OvertimeMade As Decimal
    Public Property OvertimeTaken As Decimal
    Public Property Availiable As Decimal
End Class

''' <summary>
''' The rows of the overtime report.
''' </summary>
Public Class ReportOvertimeList
    Inherits List(Of ReportOvertimeObj)

    ''' <summary>
    ''' The row of the employee with this personal number and name, or Nothing.
    ''' </summary>
    Public Function GetOvertimeByData(ByVal personalNr As String, ByVal employeeName As String) As ReportOvertimeObj
        Return Find(Function(o) o.PersonalNr = personalNr AndAlso o.EmployeeName = employeeName)
    End Function
End Class
