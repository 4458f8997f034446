' Sets up the overtime panel and defers its data loading until a later explicit call. The
' constructor fills the year overview list with four zeroed rows. The Load handler fills the year
' combo box, the date range, the organisation tree and the pop-up buttons, then sets MakeLoad.
' FirstLoad loads data only while MakeLoad is set, so calling it before Load or a second time does
' nothing.
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.Editors.DateTimeAdv
Imports EvroLor.Utils
Imports EvroLor.DataManagement
Imports EvroLor.Calendar

Partial Public Class PanelOvertime
    Inherits System.Windows.Forms.UserControl
    Implements IPopUpAblePanel

    Private _actUserList As New List(Of AbsenceUser)
    Private _actOvertimeList As New CalendarEntryList
    ''' <summary>
    ''' Set at the end of Load and cleared by FirstLoad, so the data loading runs once per Load.
    ''' </summary>
    Public MakeLoad As Boolean = False

    Private _openedvalue As Boolean = False
    ''' <summary>
    ''' When True, Load forces the popped-up state and hides both pop-up buttons.
    ''' </summary>
    Private _separatewindowMode As Boolean = False
    ' skip the next time time calculation
    Private skipNextTimeAdjust As Boolean = False

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        BuildYearOverViewListView()
    End Sub

    ''' <summary>
    ''' Adds four rows, each showing 0 formatted as "0.00" in bold Consolas; only the total row is
    ''' light blue.
    ''' </summary>
    Private Sub BuildYearOverViewListView()
        Dim itm As ListViewItem
        Dim tolCnt As Decimal
        Dim fontToUse As New Drawing.Font("Consolas", 9.75F, FontStyle.Bold)
        tolCnt = 0

        itm = New ListViewItem(My.Resources.WORD_OvertimeLeaveOfPrevYears)
        itm.SubItems.Add(tolCnt.ToString("0.00"))
        itm.SubItems(itm.SubItems.Count - 1).Font = fontToUse
        itm.BackColor = Color.LemonChiffon
        lstYearOverView.Items.Add(itm)

        itm = New ListViewItem(My.Resources.WORD_OvertimeMade)
        itm.SubItems.Add(tolCnt.ToString("0.00"))
        itm.SubItems(itm.SubItems.Count - 1).Font = fontToUse
        itm.BackColor = Color.LemonChiffon
        itm.ImageIndex = 1
        lstYearOverView.Items.Add(itm)

        itm = New ListViewItem(My.Resources.WORD_OvertimeTaken)
        itm.SubItems.Add(tolCnt.ToString("0.00"))
        itm.SubItems(itm.SubItems.Count - 1).Font = fontToUse
        itm.BackColor = Color.LemonChiffon
        itm.ImageIndex = 2
        lstYearOverView.Items.Add(itm)

        itm = New ListViewItem(My.Resources.WORD_TotalOvertime)
        itm.SubItems.Add(tolCnt.ToString("0.00"))
        itm.SubItems(itm.SubItems.Count - 1).Font = fontToUse
        itm.BackColor = Color.LightBlue
        itm.ImageIndex = 3
        lstYearOverView.Items.Add(itm)
    End Sub

    Private Sub PanelOvertime_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer, True)
        Me.UpdateStyles()

        tiManageOvertime.Image = My.Resources.Overtime

        Dim nod = DateTime.Now
        Dim i = 0

        For Each itm In UM4.GetCalendarEntriesYearsList()
            cboYear.Items.Add(itm)
        Next
        ' If the current year is not among the loaded years, no year is selected.
        For i = 0 To cboYear.Items.Count - 1
            If CInt(cboYear.Items(i)) = DateTime.Now.Year Then
                cboYear.SelectedIndex = i
                Exit For
            End If
        Next
        ' The default range covers the whole current year, from 1 January to 31 December.
        dtiSelRangeFrom.Value = New DateTime(nod.Year, 1, 1)
        dtiRangeUntil.Value = New DateTime(nod.Year, 12, 31)

        ' first check if user is allowed to see everything
        If UM4.LoggedUser.HasAuthorisation("UM_ORG_SHOW_ALL_ORG_ON") Then
            organisationTreeview.OrgUnits = UM4.GetOrganisationalUnitList()
        Else
            organisationTreeview.OrgUnits = UM4.AuthOrgUnits
        End If

        If _separatewindowMode Then
            _poppedupvalue = True
            btnPopUpIn.Visible = False
            btnPopUpOut.Visible = False
        Else
            ' In docked mode the saved setting decides the state, and only the button that
            ' reverses that state is shown.
            _poppedupvalue = My.Settings.UM4_UI_PopUp_Overtime
            btnPopUpIn.Visible = _poppedupvalue
            btnPopUpOut.Visible = Not _poppedupvalue
        End If

        MakeLoad = True
    End Sub

    Public Sub FirstLoad()
        If MakeLoad Then
            LoadUserList()
            UpdateOverTimeEntryLists(True)
            MakeLoad = False
        End If
    End Sub

End Class
