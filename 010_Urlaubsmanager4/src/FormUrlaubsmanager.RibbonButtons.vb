' Wires the ribbon buttons of the main form to their work areas: absences, projects, overtime,
' holidays and messages panels, report, settings, license and database dialogs, help links and a
' fullscreen toggle. Each panel is one long-lived control held in a form field and created on
' first use. Its OnClose, PanelPopOut and PanelPopIn events go to handlers shared by every panel.
' A per-panel setting decides whether the panel fills tlpCalendarControl or opens in a separate
' FormPanelPopUp. ReloadTimeline reapplies the logged user's stored display settings to
' timeLineMain, and Reload rebuilds the organisation tree, status bar, rights and ribbon texts.
Imports EvrolorUtils
Imports System.DirectoryServices
Imports System.Windows.Forms.Control
Imports System.Resources
Imports EvroLor.Controls
Imports System.Configuration
Imports Evrolor.Common
Imports EvroLor.ReportHelpers
Imports EvroLor.ManagementControls
Imports EvroLor.DataManagement
Imports EvroLor.TimeLine
Imports EvroLor.UserManagement
Imports EvroLor.AbsenceManagement
Imports Microsoft.Exchange.WebServices.Data
Imports System.Net.Mail
Imports log4net
Imports EvroLor.ErrorManagement
Partial Public Class FormUrlaubsmanager
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region "Menü"
    Private Sub btnAbsences_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbsences.Click

        ' Read on every click, so a change to the popup setting takes effect on the next click
        ' without recreating the panel.
        Dim bShowPanelInPopup As Boolean = My.Settings.UM4_UI_PopUp_Absences
        Me.Cursor = Cursors.WaitCursor

        ' Only the embedded mode empties the host and hides both side panels; in popup mode the
        ' timeline or other panel in tlpCalendarControl stays where it is.
        If Not bShowPanelInPopup Then
            tlpCalendarControl.Controls.Clear()
            esplOrganisation.Expanded = False
            esplOrganisation.Visible = False
            esplCurrentEntries.Expanded = False
            esplCurrentEntries.Visible = False
        End If
        ' The panel and its handlers are created only once; later clicks reuse the same instance,
        ' so the AddHandler calls are never repeated and events fire once per raise.
        If eAbsences Is Nothing Then
            eAbsences = New PanelAbsences
            eAbsences.Visible = False
            AddHandler eAbsences.OnClose, AddressOf GlobalSettingsClose
            AddHandler eAbsences.OnChange, AddressOf AbsencesChanged
            AddHandler eAbsences.PanelPopOut, AddressOf PopOutPanel
            AddHandler eAbsences.PanelPopIn, AddressOf PopInPanel
            ' The Name is the key biFullscreen_Click looks up in tlpCalendarControl.Controls, so
            ' it must stay in step with that check and with LoadControls.
            eAbsences.Name = "Absences"
        Else
            ' Hidden while it is re-parented and docked; it is made visible again only after
            ' ButtonsChecked has run.
            eAbsences.Visible = False
        End If
        If bShowPanelInPopup Then
            ' Opened guards against a second popup window for a panel that is already shown in
            ' one; a repeat click then only re-docks and re-shows the existing instance.
            If Not eAbsences.Opened Then
                eAbsences.Opened = True
                Dim oPopUpForm As New FormPanelPopUp ' Sonderbehandlung (daher nicht zentrale popoutlogik)
                oPopUpForm.Size = eAbsences.Size
                ' The popup takes the panel's current size and is shown before the panel is added,
                ' so the panel then docks to fill the visible window.
                oPopUpForm.Show()
                oPopUpForm.Controls.Add(eAbsences)
            End If
        Else
            tlpCalendarControl.Controls.Add(eAbsences)
        End If
        ' Fill docking applies in both modes, in the host table as well as in the popup window.
        eAbsences.Dock = DockStyle.Fill

        ButtonsChecked()
        eAbsences.Visible = True

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btnProjects_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProjects.Click

        ' Same lazy create, host-or-popup and show sequence as btnAbsences_Click, but the projects
        ' panel has no OnChange subscription.
        Dim bShowPanelInPopup As Boolean = My.Settings.UM4_UI_PopUp_Projects

        Me.Cursor = Cursors.WaitCursor

        If Not bShowPanelInPopup Then
            tlpCalendarControl.Controls.Clear()
            esplOrganisation.Expanded = False
            esplOrganisation.Visible = False
            esplCurrentEntries.Expanded = False
            esplCurrentEntries.Visible = False
        End If
        If eProjects Is Nothing Then
            eProjects = New PanelProjects
            eProjects.Visible = False
            AddHandler eProjects.OnClose, AddressOf GlobalSettingsClose
            AddHandler eProjects.PanelPopOut, AddressOf PopOutPanel
            AddHandler eProjects.PanelPopIn, AddressOf PopInPanel
            eProjects.Name = "Projects"
        Else
            eProjects.Visible = False
        End If
        If bShowPanelInPopup Then
            If Not eProjects.Opened Then
                eProjects.Opened = True
                Dim oPopUpForm As New FormPanelPopUp ' Sonderbehandlung (daher nicht zentrale popoutlogik)
                oPopUpForm.Size = eProjects.Size
                oPopUpForm.Show()
                oPopUpForm.Controls.Add(eProjects)
            End If
        Else
            tlpCalendarControl.Controls.Add(eProjects)
        End If
        eProjects.Dock = DockStyle.Fill

        ButtonsChecked()


        Me.Cursor = Cursors.Default
        ' Unlike the absences handler, the cursor is reset before the panel becomes visible.
        eProjects.Visible = True
    End Sub

    Private Sub btnOvertime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOvertime.Click

        ' Follows the same sequence as the projects handler, with an extra load step at the end.
        Dim bShowPanelInPopup As Boolean = My.Settings.UM4_UI_PopUp_Overtime

        Me.Cursor = Cursors.WaitCursor

        If Not bShowPanelInPopup Then
            tlpCalendarControl.Controls.Clear()
            esplOrganisation.Expanded = False
            esplOrganisation.Visible = False
            esplCurrentEntries.Expanded = False
            esplCurrentEntries.Visible = False
        End If
        If eOvertime Is Nothing Then
            eOvertime = New PanelOvertime
            eOvertime.Visible = False
            AddHandler eOvertime.OnClose, AddressOf GlobalSettingsClose
            AddHandler eOvertime.PanelPopOut, AddressOf PopOutPanel
            AddHandler eOvertime.PanelPopIn, AddressOf PopInPanel
            eOvertime.Name = "Overtime"
        Else
            eOvertime.Visible = False
        End If
        If bShowPanelInPopup Then
            If Not eOvertime.Opened Then
                eOvertime.Opened = True
                Dim oPopUpForm As New FormPanelPopUp ' Sonderbehandlung (daher nicht zentrale popoutlogik)
                oPopUpForm.Size = eOvertime.Size
                oPopUpForm.Show()
                oPopUpForm.Controls.Add(eOvertime)
            End If
        Else
            tlpCalendarControl.Controls.Add(eOvertime)
        End If
        eOvertime.Dock = DockStyle.Fill


        ButtonsChecked()


        Me.Cursor = Cursors.Default
        eOvertime.Visible = True
        ' Processing pending window messages lets the now visible panel paint before FirstLoad
        ' starts, which runs on every click, not only on creation.
        System.Windows.Forms.Application.DoEvents()

        eOvertime.FirstLoad()
    End Sub

    Private Sub btnGSHolidays_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGSHolidays.Click

        ' Same sequence as the other panel handlers, plus resetting the panel's detail sections.
        Dim bShowPanelInPopup As Boolean = My.Settings.UM4_UI_PopUp_Holidays

        Me.Cursor = Cursors.WaitCursor

        If Not bShowPanelInPopup Then
            tlpCalendarControl.Controls.Clear()
            esplOrganisation.Expanded = False
            esplOrganisation.Visible = False
            esplCurrentEntries.Expanded = False
            esplCurrentEntries.Visible = False
        End If

        If eHolidays Is Nothing Then
            eHolidays = New PanelHolidays
            eHolidays.Visible = False
            AddHandler eHolidays.OnClose, AddressOf GlobalSettingsClose
            AddHandler eHolidays.PanelPopOut, AddressOf PopOutPanel
            AddHandler eHolidays.PanelPopIn, AddressOf PopInPanel
            eHolidays.Name = "Holidays"
        Else
            eHolidays.Visible = False
        End If
        If bShowPanelInPopup Then
            If Not eHolidays.Opened Then
                eHolidays.Opened = True
                Dim oPopUpForm As New FormPanelPopUp ' Sonderbehandlung (daher nicht zentrale popoutlogik)
                oPopUpForm.Size = eHolidays.Size
                oPopUpForm.Show()
                oPopUpForm.Controls.Add(eHolidays)
            End If
        Else
            tlpCalendarControl.Controls.Add(eHolidays)
        End If
        eHolidays.Dock = DockStyle.Fill

        ' The four detail tables of the holidays panel are hidden on every open, so the panel
        ' always starts with none of its sections shown, even when an instance is reused.
        eHolidays.tlpFixesDate.Visible = False

        eHolidays.tlpCycle.Visible = False

        eHolidays.tlpEaster.Visible = False

        eHolidays.tlpRelation.Visible = False

        ButtonsChecked()


        Me.Cursor = Cursors.Default
        eHolidays.Visible = True

    End Sub

    Private Sub btnReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReports.Click
        ' Reports open as a modal dialog, not as a panel, and the form is disposed as soon as it
        ' closes.
        Dim frmReports As New FormReportOptions
        frmReports.Text = "Reports"
        frmReports.ShowDialog()
        frmReports.Dispose()
    End Sub

    Private Sub btnMessages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMessages.Click
        ' Same sequence as the other panel handlers; onClose and OnClose name the same event
        ' because Visual Basic ignores case.
        Dim bShowPanelInPopup As Boolean = My.Settings.UM4_UI_PopUp_Messages

        Me.Cursor = Cursors.WaitCursor

        If Not bShowPanelInPopup Then
            tlpCalendarControl.Controls.Clear()
            esplOrganisation.Expanded = False
            esplOrganisation.Visible = False
            esplCurrentEntries.Expanded = False
            esplCurrentEntries.Visible = False
        End If

        If eMessages Is Nothing Then
            eMessages = New PanelMessages
            eMessages.Visible = False
            AddHandler eMessages.onClose, AddressOf GlobalSettingsClose
            AddHandler eMessages.PanelPopOut, AddressOf PopOutPanel
            AddHandler eMessages.PanelPopIn, AddressOf PopInPanel
            eMessages.Name = "Messages"
        Else
            eMessages.Visible = False
        End If
        If bShowPanelInPopup Then
            If Not eMessages.Opened Then
                eMessages.Opened = True
                Dim oPopUpForm As New FormPanelPopUp ' Sonderbehandlung (daher nicht zentrale popoutlogik)
                oPopUpForm.Size = eMessages.Size
                oPopUpForm.Show()
                oPopUpForm.Controls.Add(eMessages)
            End If
        Else
            tlpCalendarControl.Controls.Add(eMessages)
        End If
        eMessages.Dock = DockStyle.Fill


        ButtonsChecked()


        Me.Cursor = Cursors.Default
        eMessages.Visible = True

    End Sub

    ''' <summary>
    ''' Pre-creates every panel that does not exist yet, with the same wiring as the button
    ''' handlers, so a later button click finds the instance and skips creation.
    ''' </summary>
    Private Sub LoadControls()

        ' The user administration and global settings panels are created only here, with extra
        ' subscriptions for entry changes, opening global settings and renaming of the root unit.
        If eUser Is Nothing Then
            eUser = New PanelUserAdministration
            eUser.Visible = False
            ' User administration has its own close handler; every other panel here closes through
            ' GlobalSettingsClose.
            AddHandler eUser.OnClose, AddressOf UserAdministrationClose
            AddHandler eUser.PanelPopOut, AddressOf PopOutPanel
            AddHandler eUser.PanelPopIn, AddressOf PopInPanel
            AddHandler eUser.EntriesChanged, AddressOf CalendarEntryChanged
            AddHandler eUser.OpenGlobalSettings, AddressOf OpenGlobalSettings
            eUser.Name = "editOrganisationUser"
        End If

        If eGlobalSettings Is Nothing Then
            eGlobalSettings = New PanelGlobalSettings
            eGlobalSettings.Visible = False
            AddHandler eGlobalSettings.OnClose, AddressOf GlobalSettingsClose
            AddHandler eGlobalSettings.PanelPopOut, AddressOf PopOutPanel
            AddHandler eGlobalSettings.PanelPopIn, AddressOf PopInPanel
            AddHandler eGlobalSettings.RootUnitRenamed, AddressOf ReloadRootName
            eGlobalSettings.Name = "GlobalSettings"
        End If
        If eAbsences Is Nothing Then
            eAbsences = New PanelAbsences
            eAbsences.Visible = False
            AddHandler eAbsences.OnClose, AddressOf GlobalSettingsClose
            AddHandler eAbsences.OnChange, AddressOf AbsencesChanged
            AddHandler eAbsences.PanelPopOut, AddressOf PopOutPanel
            AddHandler eAbsences.PanelPopIn, AddressOf PopInPanel
            eAbsences.Name = "Absences"
        End If

        If eProjects Is Nothing Then
            eProjects = New PanelProjects
            eProjects.Visible = False
            AddHandler eProjects.OnClose, AddressOf GlobalSettingsClose
            AddHandler eProjects.PanelPopOut, AddressOf PopOutPanel
            AddHandler eProjects.PanelPopIn, AddressOf PopInPanel
            eProjects.Name = "Projects"
        End If
        If eOvertime Is Nothing Then
            eOvertime = New PanelOvertime
            eOvertime.Visible = False
            AddHandler eOvertime.OnClose, AddressOf GlobalSettingsClose
            AddHandler eOvertime.PanelPopOut, AddressOf PopOutPanel
            AddHandler eOvertime.PanelPopIn, AddressOf PopInPanel
            eOvertime.Name = "Overtime"
        End If

        If eHolidays Is Nothing Then
            eHolidays = New PanelHolidays
            eHolidays.Visible = False
            AddHandler eHolidays.OnClose, AddressOf GlobalSettingsClose
            AddHandler eHolidays.PanelPopOut, AddressOf PopOutPanel
            AddHandler eHolidays.PanelPopIn, AddressOf PopInPanel
            eHolidays.Name = "Holidays"
        End If

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
#End Region

    Private Sub btnLocalSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocalSettings.Click

        Dim frmMiscellaneous As New FormMiscellaneous()
        ' The settings dialog raises Reload with two flags that ReloadTimeline uses to decide
        ' whether colors are reapplied and the timeline re-sorted.
        AddHandler frmMiscellaneous.Reload, AddressOf ReloadTimeline
        ' The dialog gets a reference back to this form in addition to the event.
        frmMiscellaneous.FormUM = Me
        frmMiscellaneous.ShowDialog()
        frmMiscellaneous.Dispose()
        ' Activate brings the main window back to the front once the modal dialog is gone.
        Me.Activate()

    End Sub

#Region "TimeLine"

    ''' <summary>
    ''' Colors are stored per user as the decimal text of a 32-bit ARGB value; for example
    ''' "-16777216" is 0xFF000000, opaque black. A missing or non-numeric value makes Int32.Parse
    ''' throw, and nothing here catches it.
    ''' </summary>
    Private Sub SetTimeLineColors()
        timeLineMain.LineColor = Color.FromArgb(Int32.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ColorLine")))
        timeLineMain.FreeDayColor = Color.FromArgb(Int32.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ColorFreeDays")))
        timeLineMain.WorkDayColor = Color.FromArgb(Int32.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ColorWorkDays")))
        timeLineMain.SelectionLineColor = Color.FromArgb(Int32.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ColorSelectionLine")))

    End Sub
    ''' <summary>
    ''' Rebuilds timeLineMain after settings change. Data for the current visible range is reloaded
    ''' first, then the entries are redrawn, then the display flags are reapplied from the user
    ''' settings.
    ''' </summary>
    Private Sub ReloadTimeline(colorChanged As Boolean, sortChanged As Boolean)
        UpdateTimeLine(timeLineMain.StartDate, timeLineMain.EndDate, False, False)

        ' When colors changed they are set before the reload so the redraw with colors uses them;
        ' otherwise a plain full reload is enough.
        If colorChanged Then
            SetTimeLineColors()
            timeLineMain.FullReloadWithColors()
        Else
            timeLineMain.FullReload()
        End If

        LoadPersonalAvailabilityOptions()

        If sortChanged Then
            SortTimeLine()
        End If

        ' Each flag below follows one rule: parse the user setting, and on a missing or invalid
        ' value fall back to the application default and write that default back, so the next
        ' parse succeeds.
        Try
            timeLineMain.ShowSubstitutions = Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowSubstitutions"))
        Catch ex As Exception
            timeLineMain.ShowSubstitutions = My.Settings.UM4_ShowSubstitutions
            Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowSubstitutions", My.Settings.UM4_ShowSubstitutions.ToString())

        End Try

        Try
            ' The user setting key and the application default have different names here; both are
            ' used as they stand.
            timeLineMain.ShowDismissed = Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowRejectedEntries"))

        Catch ex As Exception
            timeLineMain.ShowDismissed = My.Settings.UM4_ShowCanceledEntries
            Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowRejectedEntries", My.Settings.UM4_ShowCanceledEntries.ToString())

        End Try

        Try
            timeLineMain.ShowProjects = Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowProjects"))

        Catch ex As Exception
            timeLineMain.ShowProjects = My.Settings.UM4_ShowProjects
            Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowProjects", My.Settings.UM4_ShowProjects.ToString())

        End Try

        Try
            timeLineMain.MarkEntryAndExpiry = Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowEntryEscapeDate"))

        Catch ex As Exception
            timeLineMain.MarkEntryAndExpiry = My.Settings.UM4_DetectDayOfEntryAndSeparation
            Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowEntryEscapeDate", My.Settings.UM4_DetectDayOfEntryAndSeparation.ToString())

        End Try

        Try
            timeLineMain.ShowPersonalNr = Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowPersonalNumber"))

        Catch ex As Exception
            timeLineMain.ShowPersonalNr = My.Settings.UM4_DisplayPersonalNumbers
            Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowPersonalNumber", My.Settings.UM4_DisplayPersonalNumbers.ToString())

        End Try

        ' Comment markers use TryParse and default to off on invalid input, and unlike the flags
        ' above nothing is written back to the user settings.
        Dim oShowCommentMarkers As Boolean = False

        If Boolean.TryParse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowCommentMarkers"), oShowCommentMarkers) Then
            If oShowCommentMarkers = True Then
                timeLineMain.ShowCommentMarkers = True
            Else
                timeLineMain.ShowCommentMarkers = False
            End If
        Else
            timeLineMain.ShowCommentMarkers = False
        End If

        Try
            ' The setting stores whether labels are shown, so it is negated; on failure labels
            ' stay visible and no default is stored.
            timeLineMain.bHideEntryLabels = Not Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowEntryLabels"))
        Catch ex As Exception
            timeLineMain.bHideEntryLabels = False
            'Nichts tun, Setting sollte als erbt markiert sein
        End Try

        SetTimeLinePosition()

        ' Resets the cursor after the reload, whatever the caller set it to.
        Me.Cursor = Cursors.Default

    End Sub
#End Region

#Region "Sonstige"

    Private Sub btnHomepage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHomepage.Click
        ' Opens the vendor homepage with the system's default handler for the address.
        Process.Start("www.vendor.example")
    End Sub

    Private Sub btnMailToSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMailToSupport.Click
        OpenEmail("support@vendor.example")
    End Sub

    ''' <summary>
    ''' Builds a mailto URL and hands it to the shell; returns False only when Process.Start throws.
    ''' Example: address A, subject S, body B gives "mailto:A?subject=S&amp;body=B"; with an empty
    ''' subject the body follows "?" directly, giving "mailto:A?body=B".
    ''' </summary>
    Public Function OpenEmail(ByVal EmailAddress As String,
            Optional ByVal Subject As String = "UrlaubsManager 4", Optional ByVal Body As String = "") As Boolean

        Const PROTOCOLDECL As String = "mailto:"
        Dim Success As Boolean = True
        Dim MailURL As String
        MailURL = EmailAddress

        ' The prefix test is case-insensitive on the first seven characters, so an address already
        ' starting with "MAILTO:" is not prefixed twice.
        If LCase(Strings.Left(MailURL, 7)) <> PROTOCOLDECL Then MailURL = PROTOCOLDECL & MailURL
        ' Subject and body are appended as given, without any encoding.
        If Subject <> "" Then MailURL &= "?subject=" & Subject
        If Body <> "" Then
            If Subject = "" Then MailURL &= "?" Else MailURL &= "&"
            MailURL &= "body=" & Body
        End If

        Try
            Process.Start(MailURL)
        Catch
            Success = False
        End Try

        Return Success
    End Function

    Private Sub biFullscreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles biFullscreen.Click
        ' The flag and the icon always change together; the icon shows the state a next click
        ' would switch to.
        If _isFullscreen Then
            biFullscreen.Image = My.Resources.DynamicIcons.fullscreen1816
            _isFullscreen = False
        Else
            biFullscreen.Image = My.Resources.DynamicIcons.nofullscreen1816
            ' Only entering fullscreen touches the window state, which is set to maximized.
            Me.WindowState = FormWindowState.Maximized
            _isFullscreen = True
        End If

        ' Layout is suspended so the side panels and the ribbon collapse or expand in a single
        ' layout pass.
        Me.SuspendLayout()
        ' Side panels are only expanded or collapsed while none of the named work panels is
        ' hosted, because opening such a panel in embedded mode hides them. The keys must match
        ' the Name values set on the panels.
        If Not tlpCalendarControl.Controls.ContainsKey("editOrganisationUser") AndAlso
            Not tlpCalendarControl.Controls.ContainsKey("GlobalSettings") AndAlso
            Not tlpCalendarControl.Controls.ContainsKey("Absences") AndAlso
            Not tlpCalendarControl.Controls.ContainsKey("Holidays") AndAlso
            Not tlpCalendarControl.Controls.ContainsKey("Overtime") AndAlso
            Not tlpCalendarControl.Controls.ContainsKey("Projects") AndAlso
            Not tlpCalendarControl.Controls.ContainsKey("Reports") AndAlso
            Not tlpCalendarControl.Controls.ContainsKey("Messages") Then

            esplOrganisation.Expanded = Not _isFullscreen
            esplCurrentEntries.Expanded = Not _isFullscreen
        End If
        ' The ribbon collapses in fullscreen and expands again when it ends, whatever is hosted.
        ribControlMain.Expanded = Not _isFullscreen
        Me.ResumeLayout()
    End Sub

    Private Sub btnLicenses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLicenses.Click
        ' Like the other dialogs here: shown modally, disposed on close, then the main window is
        ' reactivated.
        Dim frmLincenses As New FormLicenses
        frmLincenses.ShowDialog()
        frmLincenses.Dispose()
        Me.Activate()
    End Sub

    Private Sub btnDatabaseOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDatabaseOptions.Click
        Dim formDatabaseOptions As New FormDatabaseOptions
        formDatabaseOptions.ShowDialog()
        formDatabaseOptions.Dispose()
        Me.Activate()
    End Sub

    Private Sub biFullscreen_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles biFullscreen.MouseEnter
        ' The tooltip is rebuilt on every hover so that its text describes the action the next
        ' click will take.
        If Not _isFullscreen Then
            sttFormUrlaubsmanager.SetSuperTooltip(biFullscreen,
                                                  New DevComponents.DotNetBar.SuperTooltipInfo(String.Empty, String.Empty, My.Resources.Resources.ToolTip_FullScreen, Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Lemon))
        Else
            sttFormUrlaubsmanager.SetSuperTooltip(biFullscreen,
                                                  New DevComponents.DotNetBar.SuperTooltipInfo(String.Empty, String.Empty, My.Resources.Resources.ToolTip_Normal, Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Lemon))
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Empties the tree's current unit list, then assigns the organisation units from
    ''' Program.UM4.AuthOrgUnits.
    ''' </summary>
    Private Sub BuildOrganisationTree()

        '--- treeview befüllen ---
        pnlOrganisationTreeview.OrgUnits.Clear()
        pnlOrganisationTreeview.OrgUnits = Program.UM4.AuthOrgUnits

    End Sub

    ''' <summary>
    ''' Restores the form to its base state. It first runs the shared close handler that panels
    ''' raise on closing, with all three flags False, then rebuilds the tree, status bar and user
    ''' rights before the ribbon texts and settings.
    ''' </summary>
    Private Sub Reload()

        GlobalSettingsClose(False, False, False)
        BuildOrganisationTree()

        AddStatusBar()

        ' Runs after the tree and status bar are rebuilt, so UI rights are checked against the
        ' freshly loaded state.
        CheckLoggedUserUIRights()

        ' Text der Select- und System-Elemente des RibbonControl
        ribControlMain.SystemText.MaximizeRibbonText = My.Resources.TEXT_RibbonControl_MaximizeRibbon
        ribControlMain.SystemText.MinimizeRibbonText = My.Resources.TEXT_RibbonControl_MinimizeRibbon
        ribControlMain.SystemText.QatAddItemText = My.Resources.TEXT_RibbonControl_QATAddItem
        ribControlMain.SystemText.QatCustomizeMenuLabel = My.Resources.TEXT_RibbonControl_QATCustomizeMenuLabel
        ribControlMain.SystemText.QatCustomizeText = My.Resources.TEXT_RibbonControl_QATCustomizeText
        ribControlMain.SystemText.QatPlaceAboveRibbonText = My.Resources.TEXT_RibbonControl_QATPlaceAboveRibbon
        ribControlMain.SystemText.QatPlaceBelowRibbonText = My.Resources.TEXT_RibbonControl_QATPlaceBelowRibbon
        ribControlMain.SystemText.QatRemoveItemText = My.Resources.Text_RibbonControl_QATRemoveItemText
        ribControlMain.SystemText.QatDialogAddButton = My.Resources.TEXT_QATDialog_AddButton
        ribControlMain.SystemText.QatDialogCancelButton = My.Resources.TEXT_QATDialog_CancelButton
        ribControlMain.SystemText.QatDialogCaption = My.Resources.TEXT_QATDialog_Caption
        ribControlMain.SystemText.QatDialogCategoriesLabel = My.Resources.TEXT_QATDialog_CategoriesLabel
        ribControlMain.SystemText.QatDialogOkButton = My.Resources.TEXT_QATDialog_OkButton
        ribControlMain.SystemText.QatDialogPlacementCheckbox = My.Resources.TEXT_QATDialog_PlacementCheckbox
        ribControlMain.SystemText.QatDialogRemoveButton = My.Resources.TEXT_QATDialog_RemoveButton

        ' Settings are loaded last, after tree, rights and ribbon texts are in place.
        LoadSettings()

    End Sub


End Class
