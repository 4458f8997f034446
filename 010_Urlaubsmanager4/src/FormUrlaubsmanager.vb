' Designer-side partial of the main ribbon form. It declares the theme combo items, color pickers,
' preview labels and the organisation, timeline and current-entry panels, plus shared class-wide
' state: a logger, license details, release and beta-expiry dates and a unit-update flag. It also
' holds a parameterless SwitchUser event, an Exchange service field, the form's panel references
' and a shlwapi import for HLS-to-RGB conversion. Dispose releases the designer components and the
' two update timers before handing off to the base form.
Imports System.Reflection
Imports System.Threading
Imports System.Data.SqlClient
Imports Evrolor
Imports UM = Urlaubsmanager4
Imports Microsoft.Exchange.WebServices.Data
Imports log4net
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormUrlaubsmanager
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even when disposing a component or timer throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            ' The update timers are not in components; a disposed window no longer polls.
            If disposing Then
                ' These calls run only on the explicit disposing path; during finalization
                ' (disposing False) other managed objects must not be touched.
                tmrUpdate.Dispose()
                tmrSyncCheck.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ci_theme_2010Black As DevComponents.Editors.ComboItem
    Friend WithEvents ci_theme_2007Blue As DevComponents.Editors.ComboItem
    Friend WithEvents ci_theme_2007Silver As DevComponents.Editors.ComboItem
    Friend WithEvents ci_theme_2007Black As DevComponents.Editors.ComboItem
    Friend WithEvents ci_theme_2007Glass As DevComponents.Editors.ComboItem
    Friend WithEvents ci_theme_2013 As DevComponents.Editors.ComboItem
    Friend WithEvents ci_theme_7 As DevComponents.Editors.ComboItem
    Friend WithEvents ci_theme_Metro As DevComponents.Editors.ComboItem
    Friend WithEvents ci_theme_VS As DevComponents.Editors.ComboItem
    Friend WithEvents cbiLegacyHeaderButtons As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents ItemContainer1 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents colorPrimary As DevComponents.DotNetBar.ColorPickerDropDown
    Friend WithEvents colorSecondary As DevComponents.DotNetBar.ColorPickerDropDown
    Friend WithEvents ItemContainer5 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents lblPrimaryPreview As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lblSecondaryPreview As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btnPreview As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents pnlOrganisationTreeview As PanelOrganisationalUnits
    ''' <summary>
    ''' VB resolves namespaces case-insensitively, so EvroLor here binds to the same namespace as
    ''' the Evrolor import above.
    ''' </summary>
    Friend WithEvents timeLineMain As EvroLor.Controls.TimeLine
    Friend WithEvents pnlCurrentEntryList As PanelCurrentEntries

#Region "Events and Declarations"

    ''' <summary>
    ''' The logger is named after the declaring type, read through reflection, so the line stays
    ''' correct if the class is renamed; being Shared, all instances use one logger.
    ''' </summary>
    Private Shared ReadOnly Log As ILog = _
       LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)


    ''' <summary>
    ''' Shared and created at type initialization, so every instance of the form reads and writes
    ''' the same license object.
    ''' </summary>
    Public Shared License As New LicDetails()

#Region "Document Mode"

    ''' <summary>
    ''' Release Date
    ''' </summary>
    Public Shared ReadOnly ReleaseDate As Date = #7/13/2015#

    ''' <summary>
    ''' End date for the Beta expiration.
    ''' </summary>
    Public Shared ReadOnly BetaExpirationDate As Date = #7/31/2015#

#End Region

    ''' <summary>
    ''' Public Shared and writable, so any code can set it; it starts False.
    ''' </summary>
    Public Shared UpdateUnits As Boolean = False

#End Region '  Events

#Region "Sync Data"

    Public Delegate Sub SwitchUserEventHandler()
    ''' <summary>
    ''' The handler takes no arguments, so subscribers learn only that a user switch was raised, not
    ''' which user.
    ''' </summary>
    Public Event SwitchUser As SwitchUserEventHandler
    Public _exService As ExchangeService

#Region "Public Folder"

#End Region

#End Region

#Region "Panels"

    Private eStatusBar As PanelStatusBar
    Private eGlobalSettings As PanelGlobalSettings
    Private eAbsences As PanelAbsences
    Private eUser As PanelUserAdministration
    Private eProjects As PanelProjects
    Private eOvertime As PanelOvertime
    Private eHolidays As PanelHolidays
    Private eMessages As PanelMessages

#End Region

#Region "ViewSwitching"

#End Region

#Region "Sync Handling"


#End Region

#Region "Theme Editor"


#Region "Colors"

    ''' <summary>
    ''' The shlwapi function takes hue, luminance and saturation each on a 0–240 scale. It returns a
    ''' COLORREF packed as 0x00BBGGRR, so for example (0, 120, 240) yields 255, pure red in the low
    ''' byte.
    ''' </summary>
    Public Declare Function ColorHLSToRGB Lib "shlwapi.dll" _
      (ByVal H As Integer, ByVal L As Integer, ByVal S As Integer) _
      As Integer

#End Region

#End Region

End Class
