' Adds a parameterless constructor that chains to the Boolean overload with False, and declares
' the popup field whose events the form handles.
Imports System.Net.Mail
Imports Microsoft.Exchange.WebServices.Data

Partial Public Class FormUrlaubsmanager
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region "Callback"
#End Region
#Region "Constructor"
    Public Sub New()
        Me.New(False)
    End Sub
#End Region

    ''' <summary>
    ''' WithEvents lets Handles clauses in this partial class react to events from whatever popup
    ''' this holds.
    ''' </summary>
    Private WithEvents frmOrgView As FormOrgviewPopUp

End Class
