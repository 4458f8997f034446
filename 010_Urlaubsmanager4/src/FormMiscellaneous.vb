' Provides a per-user settings dialog that loads stored values into its controls, lets the user
' change them, and writes them back through Program.UM4 user settings and My.Settings. On Load it
' fills the language list, reads the auto-update switch, then LoadSettings and LoadLanguage, and
' only at the end clears firstLoad. The change handlers check that flag, so values assigned while
' the form is being filled do not count as user edits. OK and Apply both save, apply the theme and
' raise Reload with the colorChanged and sortChanged flags so the subscriber can decide what to
' rebuild; OK then closes. The optional FormUM reference receives timer resets and manual sync
' requests, and each use checks it for Nothing.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Metro.ColorTables
Imports EvroLor.UserManagement
Imports Zeiterfassung.Database
Imports EvroLor.AbsenceManagement

Public Class FormMiscellaneous

    Public Shared License As New LicDetails()

    ''' <summary>
    ''' May stay Nothing. Every use checks for that, so without it the dialog still saves but resets
    ''' no timers and the sync button does nothing.
    ''' </summary>
    Private frmUM As FormUrlaubsmanager = Nothing
    ''' <summary>
    ''' True for the whole Load handler, so the change events raised by LoadSettings neither set the
    ''' changed flags nor open the manning-level dialog.
    ''' </summary>
    Private firstLoad As Boolean = True
    ''' <summary>
    ''' Once set, stays True for the life of the form; nothing clears it after Apply, so a later OK
    ''' reports the same change again.
    ''' </summary>
    Private colorChanged As Boolean = False
    ''' <summary>
    ''' Set by the four sort checkboxes and also by chkFullPath, so a change of the org-unit path
    ''' display is reported as a sort change.
    ''' </summary>
    Private sortChanged As Boolean = False

    ''' <summary>
    ''' Raised by both OK and Apply, always before any Close, with the two change flags as
    ''' arguments.
    ''' </summary>
    Public Event Reload As ReloadEventHandler

    ''' <summary>
    ''' Sollen die Urlaubsanträge für die Berechnung der Personalstärke herangezogen werden?
    ''' </summary>
    Private ManningCountApplications As Boolean

    ''' <summary>
    ''' Sollen die Halbtage für die Berechnung der Personalstärke herangezogen werden?
    ''' </summary>
    Private ManningCountHalfDays As Boolean

    Public Property FormUM() As FormUrlaubsmanager
        Get
            Return frmUM
        End Get
        Set(ByVal value As FormUrlaubsmanager)
            frmUM = value
        End Set
    End Property

    ''' <summary>
    ''' Order matters: LoadSettings runs before the PERSONAL module check, so that check can
    ''' override a stored value. firstLoad is cleared last, after every control has been filled.
    ''' </summary>
    Private Sub FormMiscellaneous_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        'Sprachen füllen
        LangItemBindingSource.Add(New LangItem() With {.RegionCode = "operating_system", .DispName = My.Resources.WORD_NotSet})
        ' RegionCode is the value saved as UM4_Language; "operating_system" is the no-choice entry
        ' and also the fallback of GetSelectedLang.
        LangItemBindingSource.Add(New LangItem() With {.RegionCode = "en-GB", .DispName = My.Resources.WORD_English_GB})
        LangItemBindingSource.Add(New LangItem() With {.RegionCode = "de-DE", .DispName = My.Resources.WORD_German_DE})

        ' A global value of "1" forces auto-update off and locks the switch. Otherwise the
        ' per-user value is used, and if TryParse fails (missing or not a boolean) the locally
        ' stored My.Settings value applies.
        If Program.UM4.GetGlobalParameter("DISABLE_AUTOMATIC_UPDATES") = "1" Then
            sbtnAutoUpdate.Value = False
            sbtnAutoUpdate.Enabled = False
        Else
            If Not Boolean.TryParse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_AutoUpdate"), sbtnAutoUpdate.Value) Then
                sbtnAutoUpdate.Value = My.Settings.UM4_AutoUpdate
            End If
        End If

        ' Runs while firstLoad is still True, so the control assignments inside it are not treated
        ' as edits.
        LoadSettings()
        LoadLanguage()

        'Personalstärke muss deaktiviert werden, wenn das PERSONAL-Modul nicht freigeschaltet wurde
        If Not Program.UM4.EnabledModules.Contains("PERSONAL") Then
            ' Overrides a stored True; the stored value changes only on the next save, which then
            ' writes False.
            chkPersonalStrength.Checked = False
            chkPersonalStrength.Enabled = False
        End If

        ' The reset button is only useful while outdated-client warnings are switched off locally,
        ' so it is enabled only in that case.
        If My.Settings.UM4_ShowOutdatedClients Then
            btnResetWarnings.Enabled = False
        Else
            btnResetWarnings.Enabled = True
        End If

        ' From here on, change handlers record colour and sort edits and react to the
        ' manning-level checkbox.
        firstLoad = False
    End Sub

    Private Function GetSelectedLang() As String
        ' When nothing is selected it returns the same code as the first list item, so the saved
        ' value is never empty.
        Return If(cboLanguage.SelectedItem Is Nothing, "operating_system", DirectCast(cboLanguage.SelectedValue, String))
    End Function

    Private Sub LoadLanguage()
        Dim lang As String = Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_Language")
        LoadLangInComboBox(lang)
    End Sub

    Private Sub LoadLangInComboBox(ByVal lang As String)
        ' Preselects the first item so a missing or unknown stored code falls back to it. For
        ' example, a stored "de-DE" selects the third item, while "fr-FR" leaves the first
        ' selected.
        cboLanguage.SelectedIndex = 0

        For Each l As LangItem In cboLanguage.Items
            If l.RegionCode = lang Then
                cboLanguage.SelectedItem = l
                Exit For
            End If
        Next
    End Sub

    Private Sub btnOk_Click(sender As System.Object, e As System.EventArgs) Handles btnOk.Click
        Me.Cursor = Cursors.WaitCursor

        ' Auto-update is stored both locally in My.Settings and as a per-user setting; Load
        ' prefers the per-user value.
        My.Settings.UM4_AutoUpdate = sbtnAutoUpdate.Value
        My.Settings.UM4_ShowSplash = sbtnShowSplash.Value
        My.Settings.Save()

        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_AutoUpdate", sbtnAutoUpdate.Value.ToString())
        SaveSettings()

        ' Applies the theme at once; SaveSettings has already stored the same ComboItem value as
        ' UM4_UM4Theme. The cast relies on LoadSettings always selecting a ComboItem.
        ThemeManager.Instance.SetCurrentUM4Theme(CType(cboThemes.SelectedItem, DevComponents.Editors.ComboItem).Value)

        ' Raised before Close so subscribers run while this form still exists.
        RaiseEvent Reload(colorChanged, sortChanged)

        Me.Close()

    End Sub

    ''' <summary>
    ''' Same saving steps as OK, without the wait cursor and without closing. The change flags are
    ''' not cleared, so a later OK or Apply reports them again.
    ''' </summary>
    Private Sub btnApply_Click(sender As System.Object, e As System.EventArgs) Handles btnApply.Click
        My.Settings.UM4_AutoUpdate = sbtnAutoUpdate.Value
        My.Settings.UM4_ShowSplash = sbtnShowSplash.Value
        My.Settings.Save()

        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_AutoUpdate", sbtnAutoUpdate.Value.ToString())
        SaveSettings()

        ThemeManager.Instance.SetCurrentUM4Theme(CType(cboThemes.SelectedItem, DevComponents.Editors.ComboItem).Value)

        RaiseEvent Reload(colorChanged, sortChanged)

    End Sub

    ''' <summary>
    ''' Every value is written as a string via ToString; booleans become "True" or "False", which
    ''' Boolean.Parse and TryParse in LoadSettings read back.
    ''' </summary>
    Private Sub SaveSettings()
        'Aus Momentaner Ansicht:
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_Language", GetSelectedLang())

        'Sonstige:
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_CheckOnStartUp", sbtnSyncOnStartup.Value.ToString())
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SynchronizeCalendar", sbtnSynchronizeCalendar.Value.ToString())
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SynchronizeMessages", sbtnSynchronizeMessages.Value.ToString())
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SynchronizingInterval", numTime.Value.ToString())

        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SynchronizeEntries", sbtnEntrySynchronisation.Value.ToString())
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SynchronizingEntriesInterval", numEntrySynchronisationIntervalSeconds.Value.ToString())

        ' The main form's timers pick up the new intervals at once instead of on the next start;
        ' the values are passed as entered in the inputs.
        If frmUM IsNot Nothing Then
            frmUM.ResetTimer(Convert.ToInt32(numTime.Value))
            frmUM.ResetUpdateTimer(Convert.ToInt32(numEntrySynchronisationIntervalSeconds.Value))
        End If

        'Ansicht:
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowSubstitutions", chkSubstitutions.Checked.ToString())
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowRejectedEntries", chkRejectedEntries.Checked.ToString())
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowProjects", chkShowProjects.Checked.ToString())
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowEntryEscapeDate", chkEntryEscapeDate.Checked.ToString())
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowPersonalNumber", chkShowPersonalNumber.Checked.ToString())
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ManningLevel", chkPersonalStrength.Checked.ToString())
        ' Saved from the fields, not from controls, so the choices made in FormPersonalStrength
        ' persist even if the checkbox is not touched again.
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ManningLevel_CountApplications", ManningCountApplications.ToString())
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ManningLevel_CountHalfDays", ManningCountHalfDays.ToString())
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowCommentMarkers", chkShowCommentMarkers.Checked.ToString())
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowEntryLabels", chkShowEntryText.Checked.ToString())


        'Sortieren
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SortBySurname", chkSortSurname.Checked.ToString())
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SortByName", chkSortName.Checked.ToString())
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SortByPersNr", chkSortPersNr.Checked.ToString())
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SortByPosition", chkSortPosition.Checked.ToString())

        'Kalenderstart
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_StartByBusinessYear", chkStartOfBusinessYear.Checked.ToString())
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_StartByCurrentMonth", chkCurrentMonth.Checked.ToString())
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_StartByJanuary", chkJanuary.Checked.ToString())

        'Farben speichern
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ColorWorkDays", cpiWorkdays.SelectedColor.ToArgb().ToString())
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ColorFreeDays", cpiFreeDays.SelectedColor.ToArgb().ToString())
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ColorLine", cpiLineColor.SelectedColor.ToArgb().ToString())
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ColorSelectionLine", cpiSelectionLine.SelectedColor.ToArgb().ToString())

        'Deaktivierte Nutzer anzeigen
        If chkShowDeactivatedUsers.Visible Then
            Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowDeactivatedUsers", chkShowDeactivatedUsers.Checked.ToString())
        End If

        'Kürzel mit Pfad verwenden
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowFullOrgUnitPath", chkFullPath.Checked.ToString())

        ' The theme code is stored under UM4_UM4Theme; LoadSettings maps it back to one of the
        ' combo items.
        Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_UM4Theme", CType(cboThemes.SelectedItem, DevComponents.Editors.ComboItem).Value)

    End Sub

    ''' <summary>
    ''' Most values are read in separate Try blocks, so one missing or malformed entry falls back to
    ''' its own default without affecting the others. Most defaults are False; entry sync, entry
    ''' labels and the full-path option default to True, and the entry sync interval defaults to 3.
    ''' </summary>
    Private Sub LoadSettings()
        'Sonstige:
        Try
            sbtnSyncOnStartup.Value = Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_CheckOnStartUp"))
        Catch ex As Exception
            sbtnSyncOnStartup.Value = False
        End Try

        Try
            sbtnSynchronizeCalendar.Value = Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SynchronizeCalendar"))
        Catch ex2 As Exception
            sbtnSynchronizeCalendar.Value = False
        End Try

        Try
            sbtnSynchronizeMessages.Value = Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SynchronizeMessages"))
        Catch ex3 As Exception
            sbtnSynchronizeMessages.Value = False
        End Try

        Try
            numTime.Value = Integer.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SynchronizingInterval"))
        Catch ex4 As Exception
            numTime.Value = 0
        End Try

        Try
            ' Uses the default date format and " - " as placeholder; the timer tick uses format
            ' "G" and "-".
            lblLastSyncValue.Text = DateTime.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_LastSync")).ToString
        Catch ex4 As Exception
            lblLastSyncValue.Text = " - "
        End Try

        Try
            sbtnEntrySynchronisation.Value = Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SynchronizeEntries"))
        Catch ex5 As Exception
            ' Unlike the other switches, entry synchronisation defaults to on when nothing valid
            ' is stored.
            sbtnEntrySynchronisation.Value = True
        End Try

        Try
            numEntrySynchronisationIntervalSeconds.Value = Integer.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SynchronizingEntriesInterval"))
        Catch ex6 As Exception
            ' Used when the stored value is missing or not an integer.
            numEntrySynchronisationIntervalSeconds.Value = 3
        End Try

        'Ansicht:
        Try
            chkSubstitutions.Checked = Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowSubstitutions"))
        Catch ex7 As Exception
            chkSubstitutions.Checked = False
        End Try

        Try
            chkRejectedEntries.Checked = Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowRejectedEntries"))
        Catch ex8 As Exception
            chkRejectedEntries.Checked = False
        End Try

        Try
            chkShowProjects.Checked = Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowProjects"))
        Catch ex9 As Exception
            chkShowProjects.Checked = False
        End Try

        Try
            chkEntryEscapeDate.Checked = Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowEntryEscapeDate"))
        Catch ex10 As Exception
            chkEntryEscapeDate.Checked = False
        End Try

        Try
            chkShowPersonalNumber.Checked = Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowPersonalNumber"))
        Catch ex11 As Exception
            chkShowPersonalNumber.Checked = False
        End Try

        Try
            chkPersonalStrength.Checked = Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ManningLevel"))
        Catch ex12 As Exception
            chkPersonalStrength.Checked = False
        End Try

        ' TryParse fails both when the key is missing and when the value is not a boolean; in both
        ' cases the global parameter decides and the result is written back.
        If Not Boolean.TryParse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ManningLevel_CountApplications"), ManningCountApplications) Then
            'Wenn keine Benutzereinstellung vorhanden ist, dann muss auf die systemweiten Parameter zurückgegriffen werden
            'Als einziger Fall wird dann die UM3-Kompatibilität angewendet: Es wurden die Urlaubsanträge herangezogen, wenn der Parameter auf 1 steht
            ManningCountApplications = Program.UM4.GetGlobalParameter("PERSONAL_STRENGTH_CALCAPP") = "1"
            'Um kein weiteres Mal Systemparameter laden zu müssen, den errechneten Wert als Benutzereinstellung speichern
            Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ManningLevel_CountApplications", ManningCountApplications.ToString())
        End If

        If Not Boolean.TryParse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ManningLevel_CountHalfDays"), ManningCountHalfDays) Then
            'Wenn keine Benutzereinstellung vorhanden ist, dann muss auf die systemweiten Parameter zurückgegriffen werden
            'Als einziger Fall wird dann die UM3-Kompatibilität angewendet: Es wurden die Halbtage herangezogen, wenn der Parameter auf 1 steht
            ManningCountHalfDays = Program.UM4.GetGlobalParameter("PERSONAL_STRENGTH_HALFDAYS") = "1"
            'Um kein weiteres Mal Systemparameter laden zu müssen, den errechneten Wert als Benutzereinstellung speichern
            Program.UM4.SetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ManningLevel_CountHalfDays", ManningCountHalfDays.ToString())
        End If

        Try
            chkShowCommentMarkers.Checked = Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowCommentMarkers"))
        Catch ex13 As Exception
            chkShowCommentMarkers.Checked = False
        End Try

        Try
            chkShowEntryText.Checked = Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowEntryLabels"))
        Catch ex13 As Exception
            chkShowEntryText.Checked = True
        End Try

        'Sortieren
        Try
            chkSortSurname.Checked = Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SortBySurname"))
        Catch ex14 As Exception
            chkSortSurname.Checked = False
        End Try

        Try
            chkSortName.Checked = Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SortByName"))
        Catch ex15 As Exception
            chkSortName.Checked = False
        End Try

        Try
            chkSortPersNr.Checked = Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SortByPersNr"))
        Catch ex16 As Exception
            chkSortPersNr.Checked = False
        End Try

        Try
            chkSortPosition.Checked = Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_SortByPosition"))
        Catch ex17 As Exception
            chkSortPosition.Checked = False
        End Try

        'Kalenderstart
        Try
            chkCurrentMonth.Checked = Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_StartByCurrentMonth"))
        Catch ex18 As Exception
            chkCurrentMonth.Checked = False
        End Try

        Try
            chkStartOfBusinessYear.Checked = Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_StartByBusinessYear"))
        Catch ex19 As Exception
            chkStartOfBusinessYear.Checked = False
        End Try

        Try
            chkJanuary.Checked = Boolean.Parse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_StartByJanuary"))
        Catch ex20 As Exception
            chkJanuary.Checked = False
        End Try

        ' TryParse writes into Checked directly and sets it to False on failure, so the line below
        ' is needed to get the True default.
        If Not Boolean.TryParse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowFullOrgUnitPath"), chkFullPath.Checked) Then
            'Wenn noch keine Einstellung gesetzt ist, den Wert als 'true' voreinstellen
            chkFullPath.Checked = True
        End If

        ' Reverses the ARGB integer strings written by SaveSettings. The SelectedColorChanged
        ' handlers fire here and update the preview labels, but firstLoad keeps colorChanged
        ' False.
        cpiWorkdays.SelectedColor = Color.FromArgb(CInt(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ColorWorkDays")))
        cpiFreeDays.SelectedColor = Color.FromArgb(CInt(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ColorFreeDays")))
        cpiLineColor.SelectedColor = Color.FromArgb(CInt(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ColorLine")))
        cpiSelectionLine.SelectedColor = Color.FromArgb(CInt(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ColorSelectionLine")))

        'Auswahl, ob deaktivierte Nutzer angezeigt werden sollen ist nur sichtbar, wenn der Nutzer die Berechtigung "UM_USR_SHOW_DEACTIVATED" hat.
        chkShowDeactivatedUsers.Visible = Program.UM4.LoggedUser.HasAuthorisation("UM_USR_SHOW_DEACTIVATED")
        ' Visibility is set from the permission just above and also decides whether SaveSettings
        ' writes this value.
        If chkShowDeactivatedUsers.Visible Then
            'Ist kein Wert gesetzt, werden die deaktivierten Nutzer angezeigt.
            'Ausnahme: Ist noch gar kein Nutzer angemeldet, also der User-ID = 0, ist auch keine Berechtigung zu prüfen und es ist keine Auswahl zu treffen.
            If Not Boolean.TryParse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_ShowDeactivatedUsers"), chkShowDeactivatedUsers.Checked) Then
                ' On a failed TryParse Checked is already False, so with ID 0 the box stays
                ' unchecked.
                If Program.UM4.LoggedUser.ID <> 0 Then chkShowDeactivatedUsers.Checked = True
            End If
        End If

        ' Any unknown or empty value falls to Standard, so cboThemes always holds a ComboItem,
        ' which the casts in OK, Apply and SaveSettings depend on.
        Select Case Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_UM4Theme")
            Case "STANDARD"
                cboThemes.SelectedItem = ciThemeStandard
            Case "LIGHT"
                cboThemes.SelectedItem = ciThemeLight
            Case "SILVER"
                cboThemes.SelectedItem = ciThemeSilver
            Case "GREEN"
                cboThemes.SelectedItem = ciThemeGreen
            Case "PINK"
                cboThemes.SelectedItem = ciThemePink
            Case "SUNNY"
                cboThemes.SelectedItem = ciThemeSunny
            Case Else
                cboThemes.SelectedItem = ciThemeStandard
        End Select

        Try
            ' The splash switch is a local setting only and is not stored per user.
            sbtnShowSplash.Value = My.Settings.UM4_ShowSplash
        Catch ex As Exception
            sbtnShowSplash.Value = True
        End Try
    End Sub

    Private Sub btnSynchronize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSynchronize.Click
        If frmUM IsNot Nothing Then
            ' Starts a sync in the main form; the tick timer below then shows the new UM4_LastSync
            ' value while this dialog is open.
            frmUM.CheckSyncData(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Re-reads the stored last-sync time on each tick, so a sync finished elsewhere appears
    ''' without reopening the dialog.
    ''' </summary>
    Private Sub tmrLastSync_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrLastSync.Tick
        Dim d As New DateTime

        If DateTime.TryParse(Program.UM4.GetUserSettings(Program.UM4.LoggedUser.ID, "UM4_LastSync"), d) Then
            lblLastSyncValue.Text = d.ToString("G")
        Else
            lblLastSyncValue.Text = "-"
        End If
    End Sub

    Private Sub ColorPickerWorkDays_SelectedColorChanged(sender As System.Object, e As System.EventArgs) Handles cpiWorkdays.SelectedColorChanged
        ' The preview label is updated even during loading, so it matches the stored colour; only
        ' the changed flag waits for firstLoad.
        lblColorWorkdays.BackColor = cpiWorkdays.SelectedColor
        If Not firstLoad Then
            colorChanged = True
        End If
    End Sub

    Private Sub ColorPickerFreeDays_SelectedColorChanged(sender As System.Object, e As System.EventArgs) Handles cpiFreeDays.SelectedColorChanged
        lblFreeDays.BackColor = cpiFreeDays.SelectedColor
        If Not firstLoad Then
            colorChanged = True
        End If
    End Sub

    Private Sub ColorPickerLineColor_SelectedColorChanged(sender As Object, e As EventArgs) Handles cpiLineColor.SelectedColorChanged
        lblLineColor.BackColor = cpiLineColor.SelectedColor
        If Not firstLoad Then
            colorChanged = True
        End If
    End Sub

    Private Sub ColorPickerSelectionLine_SelectedColorChanged(sender As Object, e As EventArgs) Handles cpiSelectionLine.SelectedColorChanged
        lblSelectionLine.BackColor = cpiSelectionLine.SelectedColor
        If Not firstLoad Then
            colorChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Runs only when the user checks the box after loading; unchecking leaves both manning fields
    ''' as they are, and they are still saved.
    ''' </summary>
    Private Sub chkPersonalStrength_CheckedChanged(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.CheckBoxChangeEventArgs) Handles chkPersonalStrength.CheckedChanged
        'Nur reagieren, wenn die Checkbox NICHT beim Laden des Formulars auf checked gesetzt wird, sondern nur im Betrieb
        If Not firstLoad AndAlso chkPersonalStrength.Checked Then
            Dim frmPersonalStrength As New FormPersonalStrength()
            frmPersonalStrength.AppliedEntries = False
            frmPersonalStrength.HalfDayEntries = False
            ' The dialog opens with the current field values, and its results are read back after
            ' ShowDialog returns, whatever way it was closed.
            frmPersonalStrength.AppliedEntries = ManningCountApplications
            frmPersonalStrength.HalfDayEntries = ManningCountHalfDays
            frmPersonalStrength.StartPosition = FormStartPosition.CenterParent
            frmPersonalStrength.ShowDialog()
            ManningCountApplications = frmPersonalStrength.AppliedEntries
            ManningCountHalfDays = frmPersonalStrength.HalfDayEntries
        End If
    End Sub

    Private Sub chkSortSurname_CheckedChanged(sender As System.Object, e As CheckBoxChangeEventArgs) Handles chkSortSurname.CheckedChanged
        ' Any edit counts, even toggling back to the original state.
        If firstLoad = False Then
            sortChanged = True
        End If
    End Sub

    Private Sub chkSortName_CheckedChanged(sender As System.Object, e As CheckBoxChangeEventArgs) Handles chkSortName.CheckedChanged
        If firstLoad = False Then
            sortChanged = True
        End If
    End Sub

    Private Sub chkSortPersNr_CheckedChanged(sender As System.Object, e As CheckBoxChangeEventArgs) Handles chkSortPersNr.CheckedChanged
        If firstLoad = False Then
            sortChanged = True
        End If
    End Sub

    Private Sub chkSortPosition_CheckedChanged(sender As System.Object, e As CheckBoxChangeEventArgs) Handles chkSortPosition.CheckedChanged
        If firstLoad = False Then
            sortChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Closes without saving or raising Reload; anything already saved with Apply stays saved.
    ''' </summary>
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub chkFullPath_CheckedChanged(sender As System.Object, e As CheckBoxChangeEventArgs) Handles chkFullPath.CheckedChanged
        ' The full-path display sets sortChanged rather than colorChanged, so the subscriber
        ' handles it like a sort change.
        If firstLoad = False Then
            sortChanged = True
        End If
    End Sub

    Private Sub btnResetWarnings_Click(sender As Object, e As EventArgs) Handles btnResetWarnings.Click
        ' Turns outdated-client warnings back on locally. This handler does not call
        ' My.Settings.Save; OK and Apply do.
        My.Settings.UM4_ShowOutdatedClients = True
        btnResetWarnings.Enabled = False
    End Sub

    ''' <summary>
    ''' Signature of Reload: the two flags tell the subscriber whether colours or sort order changed
    ''' since this form was loaded.
    ''' </summary>
    Public Delegate Sub ReloadEventHandler(ByVal colorChanged As Boolean, ByVal sortChanged As Boolean)
End Class
