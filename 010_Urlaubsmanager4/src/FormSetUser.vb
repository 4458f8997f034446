' Declares the state for a form class split across partial files: the user record, a chosen
' organisational unit, an identifier string, gender codes, and events that notify listeners about
' year data, entries and saving.
Imports EvroLor.Utils
Imports EvroLor.UserManagement
Imports EvroLor.AbsenceManagement
Imports Urlaubsmanager4.EvroLor.Uum.TimeManagement
Imports EvroLor.Common
Imports DevComponents.DotNetBar.Controls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormSetUser
    Inherits DevComponents.DotNetBar.Office2007Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Declarations"

    ''' <summary>
    ''' Gender is kept as an integer code, and 0 and 1 are the only codes defined here.
    ''' </summary>
    Private Const MALE_USER As Integer = 0
    Private Const FEMALE_USER As Integer = 1

    ''' <summary>
    ''' Saves the AbsenceUser we are currently editing
    ''' </summary>
    Private _user As AbsenceUser

    Private _selectedOrgUnit As OrganisationalUnit
    ''' <summary>
    ''' These events are only declared here, and subscribers attach to them through AddHandler or
    ''' WithEvents.
    ''' </summary>
    Public Event YearDataChanged As YearDataChangedEventHandler
    Public Event EntriesChanged As EntriesChangedEventHandler

    Private m_NTSID As String
    Public Event Saved As SavedEventHandler
#End Region

End Class
