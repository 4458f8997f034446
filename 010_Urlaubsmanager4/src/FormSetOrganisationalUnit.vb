' Designer part of an office-style DevComponents form that exposes a Saved event, holds one
' absence organisational unit and releases its designer components on disposal.
Imports EvroLor.Utils

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormSetOrganisationalUnit
    Inherits DevComponents.DotNetBar.OfficeForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base Dispose still runs even if disposing the component
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

#Region "Events"

    Public Event Saved As SavedEventHandler

#End Region

#Region "Constant, Enumeration, Structure, Class"

    Const MALE_USER As Integer = 0
    Const FEMALE_USER As Integer = 1

#End Region

#Region "Variables"

    ''' <summary>
    ''' The organisational unit the form works on; it is Nothing until assigned.
    ''' </summary>
    Private _orgUnit As AbsenceOrganisationalUnit


#End Region

End Class
