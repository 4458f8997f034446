Imports System.Data.SqlClient
Imports DevComponents.AdvTree
Imports System.Windows.Forms.ToolTip
Imports Zeiterfassung.Logic.Enums.MaxOvertimeAction
Imports Zeiterfassung.Logic
Imports EvroLor.Utils

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PanelGlobalSettings
    Inherits System.Windows.Forms.UserControl
    Implements IPopUpAblePanel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    ''' <summary>
    ''' Starts as False. Because it is a plain field, its value does not reset on its own between
    ''' loads of the panel.
    ''' </summary>
    Private init As Boolean


    ''' <summary>
    ''' A VB event can only be raised from code inside the declaring class, so other classes can
    ''' subscribe to RootUnitRenamed but cannot fire it. Handlers must match the
    ''' RootUnitRenamedEventHandler delegate.
    ''' </summary>
    Public Event RootUnitRenamed As RootUnitRenamedEventHandler
    ''' <summary>
    ''' Dim at class level declares a Private field, and a Boolean field starts as False.
    ''' </summary>
    Dim _rootUnitRenamed As Boolean


    ''' <summary>
    ''' Both lists on each of these two lines share one element type, and none of the four is
    ''' created here. Each stays Nothing until assigned, so calling Add or iterating before that
    ''' throws a NullReferenceException.
    ''' </summary>
    Private _changedSkills, _deletedSkills As List(Of Skill)
    Private _changedSkillCategories, _deletedSkillCategories As List(Of SkillCategory)
    ''' <summary>
    ''' An Integer field starts at 0, so until something assigns it, this is 0 rather than an unset
    ''' marker.
    ''' </summary>
    Private _minSkillID As Integer


    ''' <summary>
    ''' Like _minSkillID, this starts at 0 when the control is constructed.
    ''' </summary>
    Private _minSkillCategoryID As Integer

    ''' <summary>
    ''' Starts as False, like init. Neither flag is set by these declarations, so their meaning
    ''' depends entirely on where they are assigned.
    ''' </summary>
    Private loaded As Boolean
    ''' <summary>
    ''' A String field starts as Nothing, not as an empty string. String.IsNullOrEmpty covers both
    ''' states, but a direct comparison or a member call on it does not.
    ''' </summary>
    Private networkVersion As String

#Region "IPopUpAblePanel Implementation"

#Region "Fields"
    ''' <summary>
    ''' Private backing flags for the pop-up state, both False after construction. The PanelPopOut
    ''' and PanelPopIn events below are declared with Implements, so a handler attached through an
    ''' IPopUpAblePanel reference and one attached through this class are on the same event.
    ''' </summary>
    Dim _openedvalue As Boolean
    Dim _poppedupvalue As Boolean
#End Region

#Region "Event Declaration"
    ''' <summary>
    ''' Raises new event when a new panel opens
    ''' </summary>
    Public Event PanelPopOut As IPopUpAblePanel.PanelPopOutEventHandler Implements IPopUpAblePanel.PanelPopOut
    ''' <summary>
    ''' Raises when panel is popped back in
    ''' </summary>
    Public Event PanelPopIn As IPopUpAblePanel.PanelPopInEventHandler Implements IPopUpAblePanel.PanelPopIn
    ''' <summary>
    ''' Close the panel
    ''' </summary>
    Public Event OnClose As OnCloseEventHandler
#End Region

#End Region

End Class
