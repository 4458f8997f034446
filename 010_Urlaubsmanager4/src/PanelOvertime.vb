' Declares a Windows Forms user control for overtime bookings. It holds list views with column
' headers for overtime taken and for a yearly overview, plus save, cancel, edit, remove and
' properties buttons. Numeric inputs take an hour count and a from/to time range, and pop-out and
' pop-in buttons are also declared. Dispose releases the designer's component container before the
' base control. Integer constants fix list column and row positions, and the control raises a
' close event and the two pop-up events of IPopUpAblePanel.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports EvroLor.Utils
Imports AbsenceManagement

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PanelOvertime
    Inherits System.Windows.Forms.UserControl
    Implements IPopUpAblePanel

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the component container throws.
        Try
            ' Managed components are released only on explicit disposal; on the finalizer path
            ' disposing is False and they must not be touched, and components stays Nothing when
            ' no component needed a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passing disposing through lets the base UserControl release its window handle and
            ' child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers attach to these controls with Handles clauses.
    ''' </summary>
    Friend WithEvents btnSaveManualOvertime As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCancelManualOvertime As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnOverTimeTakenProperties As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnOvertimeTakenEdit As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnOvertimeTakenRemove As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lstOvertimeTaken As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents ColOverTimeTakenHours As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColOverTimeTakenChangeDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColOverTimeTakenWhen As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColOverTimeTakenStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnOverTimeMadeEdit As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnOverTimeMadeRemove As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lstYearOverView As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colOverViewYear As System.Windows.Forms.ColumnHeader
    Friend WithEvents colOverViewHours As System.Windows.Forms.ColumnHeader
    Friend WithEvents imglAnnualView As System.Windows.Forms.ImageList
    Friend WithEvents ColOverTimeMadeByUser As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColOverTimeTakenByUser As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblManualDate As DevComponents.DotNetBar.LabelX
    Friend WithEvents ColManualHours As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColManualWhen As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColManualChangeDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColManualChangeType As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColManualChangeUser As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' The hour count to book is entered here.
    ''' </summary>
    Friend WithEvents numOverTimeHours As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' The pop-out and pop-in buttons pair with the PanelPopOut and PanelPopIn events below.
    ''' </summary>
    Friend WithEvents btnPopUpOut As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPopUpIn As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblManualTime As DevComponents.DotNetBar.LabelX
    Friend WithEvents chkShowTimeInComment As DevComponents.DotNetBar.Controls.CheckBoxX
    ''' <summary>
    ''' Groups the from and to times, each split into an hour spinner and a minute spinner with a
    ''' point label between them.
    ''' </summary>
    Friend WithEvents pnlFromTo As System.Windows.Forms.Panel
    Friend WithEvents numToMinute As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTimeToPoint As DevComponents.DotNetBar.LabelX
    Friend WithEvents numToHour As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTimeTo As DevComponents.DotNetBar.LabelX
    Friend WithEvents numFromMinute As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTimeFromPoint As DevComponents.DotNetBar.LabelX
    Friend WithEvents numFromHour As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTimeFrom As DevComponents.DotNetBar.LabelX

#Region "Declarations"
    'Constants
    Private Const COL_UID As Integer = 0
    ''' <summary>
    ''' Column indexes run without gaps from 0 (COL_UID) to 6, so adding a column in the middle
    ''' means shifting every later constant.
    ''' </summary>
    Private Const COL_FIRSTNAME As Integer = 1
    Private Const COL_SURNAME As Integer = 2
    Private Const COL_ORGUNIT As Integer = 3
    Private Const COL_MADE As Integer = 4
    Private Const COL_TAKEN As Integer = 5
    Private Const COL_AVAILABLE As Integer = 6

    ''' <summary>
    ''' Row indexes 0 to 3 name previous years, overtime made, overtime taken and their sum.
    ''' </summary>
    Private Const ITEM_PREVYEARS As Integer = 0
    Private Const ITEM_OVERTIMEMADE As Integer = 1
    Private Const ITEM_OVERTIMETAKEN As Integer = 2
    Private Const ITEM_OVERTIMESUM As Integer = 3

    ''' <summary>
    ''' Value 1 selects the second column of the list it is used with.
    ''' </summary>
    Private Const COL_HOUR As Integer = 1

    ''' <summary>
    ''' Raised through the OnCloseEventHandler delegate.
    ''' </summary>
    Public Event OnClose As OnCloseEventHandler
    'Eigenschaften für PopUp-Funktionalität
    Private _poppedupvalue As Boolean
    ''' <summary>
    ''' The Implements clauses bind these events to the interface, so code holding an
    ''' IPopUpAblePanel reference can subscribe to them.
    ''' </summary>
    Public Event PanelPopOut As IPopUpAblePanel.PanelPopOutEventHandler Implements IPopUpAblePanel.PanelPopOut
    Public Event PanelPopIn As IPopUpAblePanel.PanelPopInEventHandler Implements IPopUpAblePanel.PanelPopIn


    'Backgroud-Methods-Things

#End Region

End Class
'Urlaubsmanager4
