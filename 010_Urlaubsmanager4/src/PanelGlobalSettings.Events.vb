' Event handlers for the global settings panel. One pushes the chosen annual-leave expiry day and
' month onto every user in the user list; the other records a network update release in global
' parameters once a dialog confirms it. Both write through UM4. The release switch handler acts
' only while init is true and the switch is turned on.
Imports EvrolorUtils
Imports DevComponents.DotNetBar
Imports System.Linq
Imports EvroLor.UserManagement
Imports EvroLor.Utils
Partial Public Class PanelGlobalSettings
    Inherits System.Windows.Forms.UserControl
    Implements IPopUpAblePanel

    Private WithEvents sbtnVersionReleased As DevComponents.DotNetBar.Controls.SwitchButton

    ''' <summary>
    ''' Tree node that raises ValueChanged, passing itself, only when ApplyChangeEvent is called.
    ''' </summary>
    Private Class skillValueNode
        Inherits DevComponents.AdvTree.Node
        Public Event ValueChanged(ByVal sender As skillValueNode)
        Public Sub ApplyChangeEvent()
            RaiseEvent ValueChanged(Me)
        End Sub
        Public Sub New(text As String)
            MyBase.New(text)
        End Sub
    End Class

    Private Sub btnOverwriteExpiryDates_Click(sender As Object, e As EventArgs) Handles btnOverwriteExpiryDates.Click
        If MessageBox.Show(My.Resources.MSG_ApplyingExpiryDates, Application.ProductName, MessageBoxButtons.YesNo) = DialogResult.Yes Then
            For Each user In UM4.GetUserListLight(New OrganisationalUnit(), 2, False)
                ' Month index 1 with day index 28 means 29 February, which New Date would reject
                ' in non-leap years, so the day selection itself moves back to the 28th.
                If cboExpirationMonth.SelectedIndex + 1 = 2 And cboExpirationDay.SelectedIndex + 1 = 29 Then
                    cboExpirationDay.SelectedIndex -= 1
                End If
                ' With no month or day selected, every year gets 1 January 2200; otherwise, for
                ' example, month index 2 and day index 14 give 15 March of the given year.
                Dim dateFunc = Function(ByVal year As Integer) As Date
                                   If cboExpirationDay.SelectedIndex = -1 OrElse cboExpirationMonth.SelectedIndex = -1 Then
                                       Return New Date(2200, 1, 1)
                                   End If
                                   Return New Date(year, cboExpirationMonth.SelectedIndex + 1, cboExpirationDay.SelectedIndex + 1)
                               End Function

                ' The 1900 entry is set as well, and the current year is ensured before listing
                ' years, so that year is always updated. Earlier years are left unchanged.
                UM4.SetAnnualLeaveExpiration(user, 1900, dateFunc(1900))
                UM4.EnsureVacationYearForUser(user, Date.Now.Year)
                Dim years As List(Of Integer) = UM4.GetUsersYearsList(user, False)
                For Each year As Integer In years.Where(Function(y) y >= Date.Now.Year)
                    UM4.SetAnnualLeaveExpiration(user, year, dateFunc(year))
                Next
            Next

            MessageBox.Show(My.Resources.MSG_RecalculationDone)
        End If
    End Sub


    Private Sub sbtnVersionReleased_ValueChanged(sender As Object, e As EventArgs) Handles sbtnVersionReleased.ValueChanged
        Try
            If (init AndAlso sbtnVersionReleased.Value) Then
                Dim frm = New FormNetworkUpdate
                ' Cancelling resets the switch to off; the resulting ValueChanged sees False and
                ' does nothing.
                If frm.ShowDialog <> DialogResult.OK Then
                    sbtnVersionReleased.Value = False
                    Return
                End If

                UM4.SetGlobalParameter("UM_NETWORK_UPDATE_VERSION", networkVersion)
                UM4.SetGlobalParameter("UM_NETWORK_UPDATE_USER", UM4.LoggedUser.UserFullName)
                ' The "s" format gives a sortable local timestamp such as 2024-05-01T13:45:00.
                UM4.SetGlobalParameter("UM_NETWORK_UPDATE_DATE", DateTime.Now.ToString("s"))

            End If
        Catch ex As Exception
            ' Any failure while saving turns the switch back off before the error is shown.
            sbtnVersionReleased.Value = False
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub sbtnVersionReleased_Click(sender As Object, e As EventArgs) Handles sbtnVersionReleased.Click

    End Sub

    Public Delegate Sub OnCloseEventHandler(ByVal refresh As Boolean, ByVal poppedOut As Boolean, ByVal promptRestart As Boolean)
    Public Delegate Sub RootUnitRenamedEventHandler()

End Class
