' Partial form built on a DotNetBar Office 2007 form, declaring the controls its event handlers
' use and private fields that hold the chosen year, report, organisational unit, user, absence
' type and date range. It also releases the designer's component container on disposal.
Imports EvroLor.Utils
Imports EvroLor.UserManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormReportOptions
    Inherits DevComponents.DotNetBar.Office2007Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, so assigning a different control
    ''' instance moves its event handlers along with it.
    ''' </summary>
    Friend WithEvents chkTimeSpan As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkEmployee As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkOrgUnit As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblDescription As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblSelectionEntries As DevComponents.DotNetBar.LabelX
    Friend WithEvents LinkLblAbsence As System.Windows.Forms.LinkLabel
    Friend WithEvents chkAbsence As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents pbStatus As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAddEmployees As DevComponents.DotNetBar.ButtonX

    ''' <summary>
    ''' The unit, user, absence type and both dates carry no value until code assigns them.
    ''' </summary>
    Private _selectedYear As Integer = 0
    Private _selectedReport As String = String.Empty
    Private _selectedOrgUnit As OrganisationalUnit
    Private _selectedUser As AbsenceUser
    Private _selectedAbsence As CalendarEntryType
    Private _startDate, _endDate As Date

    Private Const REPORT_DISABLED As String = "disabled"

    ''' <summary>
    ''' The control fields stay Nothing until InitializeComponent has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even when disposing the container throws.
        Try
            ' Components are released only on explicit disposal, and only if a container was
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
