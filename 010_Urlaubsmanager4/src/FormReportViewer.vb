Imports System.Windows.Forms
Imports EvroLor.Utils
Imports EvroLor.Common
Imports EvroLor.UserManagement
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.AdvTree
Imports System.ComponentModel
Imports CalendarEntry = AbsenceManagement.CalendarEntry
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports System.Drawing.Printing
Imports System.CodeDom
Imports System.Drawing


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormReportViewer
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Starts as String.Empty rather than Nothing, so it holds a usable string before anything is
    ''' assigned to it.
    ''' </summary>
    Private _parameters As String = String.Empty
#Region "Variablendeklaration"
    Private _lst As ListView
    Private _lstCurrentEntries As ListView
    Private _lstAllEntries As ListView
    Private _lstMes As ListView
    Private _lstRemainingLeave As ListView
    Private _lstTotals As ListView
    Private _lstUserOvertime As ListView
    Private _lstEmployees As ListView
    Private _lstvAway As ListView
    Private _lstvPresent As ListView

    Private _dgUsers As DataGridViewX


    Private _usr As AbsenceUser
    Private _startDate As Date
    Private _endDate As Date
    ''' <summary>
    ''' Stays 0 until a year is assigned; no year is selected at construction.
    ''' </summary>
    Private _selectedYear As Integer = 0
    ''' <summary>
    ''' Defaults to 0, alongside _selectedOrgUnit, which stays Nothing until assigned.
    ''' </summary>
    Private _selectedOrgUnitID As Integer = 0
    Private _selectedOrgUnit As OrganisationalUnit

    Private _selectedUser As AbsenceUser
    Private _selectedAbsence As CalendarEntryType
    Private _selectedStatus As String
    ''' <summary>
    ''' A Date field that is never assigned holds Date.MinValue, as do _startDate and _endDate
    ''' above.
    ''' </summary>
    Private _deadLine As Date
#End Region

#Region "Methoden, die auch vom Benutzer direkt aufgerufen werden können"
#End Region

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent must run first. Every designer field below stays Nothing until it
    ''' has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on an explicit Dispose, not from the finalizer.
            ' It holds the binding sources and image list created with Me.components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form and its controls are still released even if
            ' disposing the component container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.  
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormReportViewer))
        Me.flpUserInformationsButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.btnPrint = New DevComponents.DotNetBar.ButtonX()
        Me.btnExportPDF = New DevComponents.DotNetBar.ButtonX()
        Me.btnExportExcel = New DevComponents.DotNetBar.ButtonX()
        Me.btnExportWord = New DevComponents.DotNetBar.ButtonX()
        Me.tlpReportViewer = New System.Windows.Forms.TableLayoutPanel()
        Me.ReportViewer = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.GetOvertimeEntriesOfUserBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.UM4_TotalOvertime = New Urlaubsmanager4.UM4_TotalOvertime()
        Me.GetReportsCalendarEntryBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.UM4_GetReportsCalendarEntry = New Urlaubsmanager4.UM4_GetReportsCalendarEntry()
        Me.GetReportsCalendarEntryTableAdapter = New Urlaubsmanager4.UM4_GetReportsCalendarEntryTableAdapters.GetReportsCalendarEntryTableAdapter()
        Me.GetOvertimeEntriesOfUserTableAdapter = New Urlaubsmanager4.UM4_TotalOvertimeTableAdapters.GetOvertimeEntriesOfUserTableAdapter()
        Me.imgIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.flpUserInformationsButtons.SuspendLayout()
        Me.tlpReportViewer.SuspendLayout()
        CType(Me.GetOvertimeEntriesOfUserBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UM4_TotalOvertime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GetReportsCalendarEntryBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UM4_GetReportsCalendarEntry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'flpUserInformationsButtons
        '
        resources.ApplyResources(Me.flpUserInformationsButtons, "flpUserInformationsButtons")
        Me.flpUserInformationsButtons.BackColor = System.Drawing.Color.Transparent
        Me.flpUserInformationsButtons.Controls.Add(Me.btnCancel)
        Me.flpUserInformationsButtons.Controls.Add(Me.btnPrint)
        Me.flpUserInformationsButtons.Controls.Add(Me.btnExportPDF)
        Me.flpUserInformationsButtons.Controls.Add(Me.btnExportExcel)
        Me.flpUserInformationsButtons.Controls.Add(Me.btnExportWord)
        Me.flpUserInformationsButtons.Name = "flpUserInformationsButtons"
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'btnPrint
        '
        resources.ApplyResources(Me.btnPrint, "btnPrint")
        Me.btnPrint.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPrint.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'btnExportPDF
        '
        resources.ApplyResources(Me.btnExportPDF, "btnExportPDF")
        Me.btnExportPDF.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnExportPDF.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnExportPDF.Image = CType(resources.GetObject("btnExportPDF.Image"), System.Drawing.Image)
        Me.btnExportPDF.Name = "btnExportPDF"
        Me.btnExportPDF.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'btnExportExcel
        '
        resources.ApplyResources(Me.btnExportExcel, "btnExportExcel")
        Me.btnExportExcel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnExportExcel.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnExportExcel.Image = CType(resources.GetObject("btnExportExcel.Image"), System.Drawing.Image)
        Me.btnExportExcel.Name = "btnExportExcel"
        Me.btnExportExcel.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'btnExportWord
        '
        resources.ApplyResources(Me.btnExportWord, "btnExportWord")
        Me.btnExportWord.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnExportWord.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnExportWord.Image = CType(resources.GetObject("btnExportWord.Image"), System.Drawing.Image)
        Me.btnExportWord.Name = "btnExportWord"
        Me.btnExportWord.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'tlpReportViewer
        '
        resources.ApplyResources(Me.tlpReportViewer, "tlpReportViewer")
        Me.tlpReportViewer.Controls.Add(Me.flpUserInformationsButtons, 0, 1)
        Me.tlpReportViewer.Controls.Add(Me.ReportViewer, 0, 0)
        Me.tlpReportViewer.Name = "tlpReportViewer"
        '
        'ReportViewer
        '
        resources.ApplyResources(Me.ReportViewer, "ReportViewer")
        Me.ReportViewer.Name = "ReportViewer"
        '
        'GetOvertimeEntriesOfUserBindingSource
        '
        Me.GetOvertimeEntriesOfUserBindingSource.DataMember = "GetOvertimeEntriesOfUser"
        Me.GetOvertimeEntriesOfUserBindingSource.DataSource = Me.UM4_TotalOvertime
        '
        'UM4_TotalOvertime
        '
        Me.UM4_TotalOvertime.DataSetName = "UM4_TotalOvertime"
        Me.UM4_TotalOvertime.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GetReportsCalendarEntryBindingSource
        '
        Me.GetReportsCalendarEntryBindingSource.DataMember = "GetReportsCalendarEntry"
        Me.GetReportsCalendarEntryBindingSource.DataSource = Me.UM4_GetReportsCalendarEntry
        '
        'UM4_GetReportsCalendarEntry
        '
        Me.UM4_GetReportsCalendarEntry.DataSetName = "UM4_GetReportsCalendarEntry"
        Me.UM4_GetReportsCalendarEntry.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GetReportsCalendarEntryTableAdapter
        '
        Me.GetReportsCalendarEntryTableAdapter.ClearBeforeFill = True
        '
        'GetOvertimeEntriesOfUserTableAdapter
        '
        Me.GetOvertimeEntriesOfUserTableAdapter.ClearBeforeFill = True
        '
        'imgIcons
        '
        Me.imgIcons.ImageStream = CType(resources.GetObject("imgIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.imgIcons.Images.SetKeyName(0, "Applicate.png")
        '
        'FormReportViewer
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpReportViewer)
        Me.DoubleBuffered = True
        Me.Name = "FormReportViewer"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.flpUserInformationsButtons.ResumeLayout(False)
        Me.tlpReportViewer.ResumeLayout(False)
        Me.tlpReportViewer.PerformLayout()
        CType(Me.GetOvertimeEntriesOfUserBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UM4_TotalOvertime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GetReportsCalendarEntryBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UM4_GetReportsCalendarEntry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Assigning a WithEvents field moves any Handles-bound handlers from the old instance to
    ''' the new one.
    ''' </summary>
    Friend WithEvents flpUserInformationsButtons As System.Windows.Forms.FlowLayoutPanel
    ''' <summary>
    ''' All five buttons sit in flpUserInformationsButtons in the order Cancel, Print, PDF, Excel,
    ''' Word, and the flow panel lays them out in that order. Their text, size and image come from
    ''' the form's resources.
    ''' </summary>
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
    ''' <summary>
    ''' Holds ReportViewer in column 0, row 0, and the button panel below it in row 1. Row and
    ''' column sizes are applied from resources.
    ''' </summary>
    Friend WithEvents tlpReportViewer As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' Created with Me.components, so it is released when the container is disposed. It binds to
    ''' the GetReportsCalendarEntry table of UM4_GetReportsCalendarEntry.
    ''' </summary>
    Friend WithEvents GetReportsCalendarEntryBindingSource As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' SchemaSerializationMode is IncludeSchema, so the schema is serialized together with the
    ''' data.
    ''' </summary>
    Friend WithEvents UM4_GetReportsCalendarEntry As Urlaubsmanager4.UM4_GetReportsCalendarEntry
    ''' <summary>
    ''' ClearBeforeFill is set, so each Fill empties the table before loading. Refreshing the
    ''' report replaces rows instead of appending duplicates.
    ''' </summary>
    Friend WithEvents GetReportsCalendarEntryTableAdapter As Urlaubsmanager4.UM4_GetReportsCalendarEntryTableAdapters.GetReportsCalendarEntryTableAdapter
    ''' <summary>
    ''' Also owned by Me.components. It binds to the GetOvertimeEntriesOfUser member of
    ''' UM4_TotalOvertime.
    ''' </summary>
    Friend WithEvents GetOvertimeEntriesOfUserBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents UM4_TotalOvertime As Urlaubsmanager4.UM4_TotalOvertime
    ''' <summary>
    ''' ClearBeforeFill is set here as well, so repeated loads of overtime entries do not
    ''' accumulate.
    ''' </summary>
    Friend WithEvents GetOvertimeEntriesOfUserTableAdapter As Urlaubsmanager4.UM4_TotalOvertimeTableAdapters.GetOvertimeEntriesOfUserTableAdapter
    ''' <summary>
    ''' Fills the top cell of tlpReportViewer, and its layout comes from resources. Because the form
    ''' opens maximized, the report gets most of the screen.
    ''' </summary>
    Friend WithEvents ReportViewer As Microsoft.Reporting.WinForms.ReportViewer
    ''' <summary>
    ''' Loaded from a resource image stream and owned by Me.components. Only index 0 is given a key
    ''' name, Applicate.png.
    ''' </summary>
    Friend WithEvents imgIcons As System.Windows.Forms.ImageList
    ''' <summary>
    ''' The export and print buttons use the same OrangeWithBackground colour table and Office2010
    ''' style as btnCancel.
    ''' </summary>
    Friend WithEvents btnExportExcel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnExportWord As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnExportPDF As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPrint As DevComponents.DotNetBar.ButtonX

#End Region

#Region "Properties"
#End Region

End Class
