' Runs the startup sequence of the main window when the form loads: it reads the per-user startup
' sync setting, restricts the UI for user ID 0 and for standalone login, builds the organisation
' tree, creates the status bar, enables buttons by authorisation, localises the ribbon texts, then
' loads the stored settings and view position. An optional Outlook synchronisation is started on a
' background thread last, after the timer has already been started. The status bar's date list
' download request leads through two modal dialogs that call RefreshDateLists when they close.
' Invalidation of the organisation tree reloads its units only while the UpdateUnits flag is set.
Imports EvroLor.UserManagement
Imports EvroLor
Imports EvroLor.AbsenceManagement
Imports System.Threading
Imports EvroLor.DataManagement
Imports EvrolorUtils
Imports Urlaubsmanager4.Utilities
Imports DevComponents.DotNetBar.Metro

Partial Public Class FormUrlaubsmanager
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region "Application Init"
    Private Sub FormUrlaubsmanager_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Application.Exit only posts the shutdown, so the Return is what stops the rest of the
        ' setup from running against a form that is closing.
        If _closeImmediately Then
            Application.Exit()
            Return
        End If

        Dim b_SynchronizeOutlook As Boolean = False
        ' When the stored value is missing or not a valid Boolean, "False" is written back so
        ' later starts find a parseable value, and sync stays off for this start.
        If Boolean.TryParse(Program.UM4.GetUserSettings(CType(Program.UM4.LoggedUser, User).ID, "UM4_CheckOnStartUp"), b_SynchronizeOutlook) = False Then
            Program.UM4.SetUserSettings(CType(Program.UM4.LoggedUser, User).ID, "UM4_CheckOnStartUp", False.ToString())
            b_SynchronizeOutlook = False
        End If

        'Passwortänderung nicht verfügbar für Admin
        If CDec(CType(Program.UM4.LoggedUser, User).ID) = 0 Then btnChangePassword.Visible = False


        ' A LOGIN_STANDALONE value of exactly "1" disables user switching and appends the
        ' standalone caption to the title, e.g. "<title> (<standalone text>)".
        If Program.UM4.GetGlobalParameter("LOGIN_STANDALONE") = "1" Then
            btnSwitchUser.Enabled = False
            Me.Text = My.Resources.Resources.WORD_WindowTitle & " (" & My.Resources.Resources.WORD_StandaloneMode & ")"
        End If

        'Daten laden
        BuildOrganisationTree()

        'Set TreeLayoutPanel Height
        pnlTreeLayouter.Height = CInt(Math.Max(Math.Min(pnlOrganisationTreeview.FullHeight, pnlSideBar.Height / 3), pnlOrganisationTreeview.MinimumSize.Height) +
                                         pnlOrganisationTreeview.Margin.Top + pnlOrganisation.Margin.Bottom + SystemInformation.HorizontalScrollBarHeight)

        ' AddStatusBar replaces any existing status bar, so it can also be called later to rebuild
        ' it.
        AddStatusBar()

        'UI Sperren in Abhängigkeit der Berechtigungen
        CheckLoggedUserUIRights()

        ribView.Checked = True

        ' These assignments overwrite the ribbon's built-in menu and quick access toolbar texts
        ' with resource strings, so they follow the application's language.
        Me.ribControlMain.SystemText.MaximizeRibbonText = My.Resources.TEXT_RibbonControl_MaximizeRibbon
        Me.ribControlMain.SystemText.MinimizeRibbonText = My.Resources.TEXT_RibbonControl_MinimizeRibbon
        Me.ribControlMain.SystemText.QatAddItemText = My.Resources.TEXT_RibbonControl_QATAddItem
        Me.ribControlMain.SystemText.QatCustomizeMenuLabel = My.Resources.TEXT_RibbonControl_QATCustomizeMenuLabel
        Me.ribControlMain.SystemText.QatCustomizeText = My.Resources.TEXT_RibbonControl_QATCustomizeText
        Me.ribControlMain.SystemText.QatPlaceAboveRibbonText = My.Resources.TEXT_RibbonControl_QATPlaceAboveRibbon
        Me.ribControlMain.SystemText.QatPlaceBelowRibbonText = My.Resources.TEXT_RibbonControl_QATPlaceBelowRibbon
        Me.ribControlMain.SystemText.QatRemoveItemText = My.Resources.Text_RibbonControl_QATRemoveItemText

        ' These are the captions and buttons of the dialog for customising the quick access
        ' toolbar.
        Me.ribControlMain.SystemText.QatDialogAddButton = My.Resources.TEXT_QATDialog_AddButton
        Me.ribControlMain.SystemText.QatDialogCancelButton = My.Resources.TEXT_QATDialog_CancelButton
        Me.ribControlMain.SystemText.QatDialogCaption = My.Resources.TEXT_QATDialog_Caption
        Me.ribControlMain.SystemText.QatDialogCategoriesLabel = My.Resources.TEXT_QATDialog_CategoriesLabel
        Me.ribControlMain.SystemText.QatDialogOkButton = My.Resources.TEXT_QATDialog_OkButton
        Me.ribControlMain.SystemText.QatDialogPlacementCheckbox = My.Resources.TEXT_QATDialog_PlacementCheckbox
        Me.ribControlMain.SystemText.QatDialogRemoveButton = My.Resources.TEXT_QATDialog_RemoveButton




        'Load
        pnlEmployeeInformation.SetRangeForCalc(timeLineMain.StartDate, timeLineMain.EndDate)
        ' The calculation range is taken from the timeline's start and end before the refresh, so
        ' the employee figures cover the period the timeline shows.
        pnlEmployeeInformation.RefreshInformation()

        'Einstellungen laden
        LoadSettings()
        ' LoadSettings runs first, then the last selected units are restored, and only then is the
        ' timeline positioned.
        LoadLastUnits()
        SetTimeLinePosition()

        ' The update timer starts only after the tree, rights and settings are in place.
        tmrUpdate.Start()

        JumpToEntryID()

        'Synchronize Outlook
        If b_SynchronizeOutlook Then
            ' A new thread does not take over the calling thread's culture by default, so both
            ' cultures are copied to keep the sync's messages and formatting in the user's
            ' language.
            Dim syncTh As New Thread(AddressOf SyncOutlook)
            syncTh.CurrentCulture = System.Threading.Thread.CurrentThread.CurrentCulture
            syncTh.CurrentUICulture = System.Threading.Thread.CurrentThread.CurrentUICulture
            ' As a background thread the sync does not keep the process alive once the main form
            ' closes.
            syncTh.IsBackground = True
            syncTh.Start()
        End If

    End Sub

    ''' <summary>
    ''' Überprüft alle Nutzerrechte und deaktiviert Bereiche, für die der angemeldete Nutzer nicht berechtigt ist
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckLoggedUserUIRights()
        ' Each flag is True for user ID 0 regardless of its authorisations, otherwise it depends
        ' on the named authorisation.
        Dim b_userAdmin As Boolean
        Dim b_abscAdmin As Boolean
        Dim b_projAdmin As Boolean
        Dim b_datelAdmin As Boolean
        Dim b_globalAdmin As Boolean
        Dim b_licensesAdmin As Boolean
        Dim b_reportsUser As Boolean
        Dim b_printUser As Boolean
        Dim b_entiesUser As Boolean
        Dim b_overtimeAdmin As Boolean

        'Rechte prüfen
        b_userAdmin = CDec(CType(Program.UM4.LoggedUser, User).ID) = 0 OrElse CType(Program.UM4.LoggedUser, User).HasAuthorisation("UM_ADM_USERS")
        b_abscAdmin = CDec(CType(Program.UM4.LoggedUser, User).ID) = 0 OrElse CType(Program.UM4.LoggedUser, User).HasAuthorisation("UM_ADM_CALENDAR_ENTRY_TYPES")
        b_projAdmin = CDec(CType(Program.UM4.LoggedUser, User).ID) = 0 OrElse CType(Program.UM4.LoggedUser, User).HasAuthorisation("UM_ADM_PROJECTS")
        b_datelAdmin = CDec(CType(Program.UM4.LoggedUser, User).ID) = 0 OrElse CType(Program.UM4.LoggedUser, User).HasAuthorisation("UM_ADM_DATELISTS")
        b_globalAdmin = CDec(CType(Program.UM4.LoggedUser, User).ID) = 0 OrElse CType(Program.UM4.LoggedUser, User).HasAuthorisation("UM_ADM_GLOBALSETTINGS")
        b_licensesAdmin = CDec(CType(Program.UM4.LoggedUser, User).ID) = 0 OrElse CType(Program.UM4.LoggedUser, User).HasAuthorisation("UM_ADM_LICENSES")
        b_reportsUser = CDec(CType(Program.UM4.LoggedUser, User).ID) = 0 OrElse CType(Program.UM4.LoggedUser, User).HasAuthorisation("UM_REPORTS")
        b_printUser = CDec(CType(Program.UM4.LoggedUser, User).ID) = 0 OrElse Not CType(Program.UM4.LoggedUser, User).HasAuthorisation("UM_USR_ALLOW_PRINT")
        ' A user who holds UM_USR_RESTRICTED_TIMELINE gets this flag False, which disables the
        ' entries and substitute appointments buttons below.
        b_entiesUser = CDec(CType(Program.UM4.LoggedUser, User).ID) = 0 OrElse Not CType(Program.UM4.LoggedUser, User).HasAuthorisation("UM_USR_RESTRICTED_TIMELINE")
        ' Overtime needs both the right (or ID 0) and OVERTIME_MODULE = "1", so with the module
        ' off even user ID 0 gets the button disabled.
        b_overtimeAdmin = (CDec(CType(Program.UM4.LoggedUser, User).ID) = 0 OrElse CType(Program.UM4.LoggedUser, User).HasAuthorisation("UM_ADM_OVERTIME")) AndAlso Program.UM4.GetGlobalParameter("OVERTIME_MODULE") = "1"

        'btnUserManagement
        btnUserManagement.Enabled = b_userAdmin
        'btnAbsences
        btnAbsences.Enabled = b_abscAdmin
        'btnProjects
        btnProjects.Enabled = b_projAdmin
        'btnOvertime
        btnOvertime.Enabled = b_overtimeAdmin
        'btnGSHolidays
        btnGSHolidays.Enabled = b_datelAdmin
        'btnGlobal
        btnGlobal.Enabled = b_globalAdmin
        'btnAuth
        btnAuth.Enabled = b_globalAdmin
        'btnLicenses
        btnLicenses.Enabled = b_licensesAdmin
        'btnReports
        btnReports.Enabled = b_reportsUser
        'btnPrintMonth
        btnPrintMonth.Enabled = b_printUser
        'btnPrintYear
        btnPrintYear.Enabled = b_printUser

        'btnEntries
        btnEntries.Enabled = b_entiesUser
        'btnSubstituteAppointments
        btnSubstituteAppointments.Enabled = b_entiesUser

        'btnShowUser
        btnShowUser.Enabled = b_userAdmin
        ' The tree panel receives its own permissions: user administration follows b_userAdmin,
        ' editing of the "GS" items follows the global settings right.
        pnlOrganisationTreeview.CanAdministrate = b_userAdmin
        pnlOrganisationTreeview.CanEditGS = b_globalAdmin

    End Sub

    ''' <summary>
    ''' Erstellt bzw. erneuert die StatusBar im HauptFormular.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AddStatusBar()
        'Remove existing statusbar
        If Not eStatusBar Is Nothing Then Me.Controls.Remove(eStatusBar)

        'create new statusbar and add it to current form
        eStatusBar = New PanelStatusBar
        ' User data is filled in before the bar is added to the form.
        eStatusBar.UpdateUserData()

        ' The handler is attached to each newly created bar, so a rebuilt status bar still raises
        ' download requests here.
        AddHandler eStatusBar.DatebarDownloadRequested, AddressOf DatebarDownloadRequestHandler

        Me.Controls.Add(eStatusBar)

        ' Bottom docking is set after adding, placing the bar along the lower edge of the form.
        eStatusBar.Dock = DockStyle.Bottom

    End Sub

    Private Sub DatebarDownloadRequestHandler()
        ' The download dialog gets the existing user-defined date lists and is marked as opened
        ' from a request.
        Dim tmpForm As New FormDatebarDownload With {.ExistingDateLists = Program.UM4.GetUserDefinedDateLists, .FromRequest = True}
        tmpForm.ShowDialog()

        ' Only a Yes result opens the date list editor; RefreshDateLists runs when that editor
        ' closes, before it is disposed.
        If tmpForm.DialogResult = Windows.Forms.DialogResult.Yes Then
            Dim tmpForm2 As Form = New FormDatebars
            AddHandler tmpForm2.FormClosed, AddressOf RefreshDateLists
            tmpForm2.ShowDialog()
            tmpForm2.Dispose()
        End If
        ' The download dialog is disposed only after any editor it led to has closed, because
        ' ShowDialog does not dispose modal forms.
        tmpForm.Dispose()
    End Sub

    Private Sub DatebarsDownloaded()
        ' Opens the date list editor with RefreshRequested set and reloads the date lists through
        ' RefreshDateLists when it closes.
        Dim tmpForm As New FormDatebars With {.RefreshRequested = True}
        AddHandler tmpForm.FormClosed, AddressOf RefreshDateLists
        tmpForm.ShowDialog()
        tmpForm.Dispose()
    End Sub

#End Region

    Private Sub pnlOrganisationTreeview_Invalidated(sender As Object, e As InvalidateEventArgs) Handles pnlOrganisationTreeview.Invalidated
        ' Invalidation happens on every repaint request, so the UpdateUnits flag gates the costly
        ' reload; it is reset at the end so later invalidations skip it until the flag is set
        ' again.
        If UpdateUnits Then
            pnlOrganisationTreeview.ReloadRootName()

            ' IsReloading brackets the replacement of OrgUnits so the panel can tell that its list
            ' is being swapped, and the visible units are rebuilt only afterwards.
            pnlOrganisationTreeview.IsReloading = True
            pnlOrganisationTreeview.OrgUnits = Program.UM4.GetOrganisationalUnitList()
            pnlOrganisationTreeview.IsReloading = False

            pnlOrganisationTreeview.ReloadOrganisationalUnits()

            UpdateUnits = False
        End If
    End Sub
End Class
