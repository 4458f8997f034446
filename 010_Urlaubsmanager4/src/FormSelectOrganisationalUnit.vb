' Lets the user pick an organisational unit from a panel, hands it to subscribers through the
' Selected event, then closes the form. Cancel closes without raising the event. The unit list is
' not stored here but passed straight through to the panel.
Imports EvroLor.UserManagement

Public Class FormSelectOrganisationalUnit
    Public Event Selected(o As EvroLor.Utils.AbsenceOrganisationalUnit)

    ''' <summary>
    ''' Pressing OK with nothing selected leaves the form open, so Selected is never raised with
    ''' Nothing.
    ''' </summary>
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        ' Skip if no unit is selected
        If pnlOrgUnits.SelectedUnit Is Nothing Then Return

        ' Fire the selected unit
        RaiseEvent Selected(pnlOrgUnits.SelectedUnit)

        ' Close the form
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Public Property OrganisationName As String

    ''' <summary>
    ''' Both accessors delegate to pnlOrgUnits, so the panel's own list is the only copy this form
    ''' holds.
    ''' </summary>
    Public Property OrgUnits As OrganisationalUnitList
        Get
            Return pnlOrgUnits.OrgUnits
        End Get
        Set(value As OrganisationalUnitList)
            pnlOrgUnits.OrgUnits = value
        End Set
    End Property
End Class
