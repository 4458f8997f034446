Public Class FormSerialPreview

    ''' <summary>
    ''' Set Dates and Span before showing the form, because the rows are built only on Load.
    ''' </summary>
    Public Property Dates As List(Of Date) = New List(Of Date)
    Public Property Span As Integer = 1

    Private Sub FormSerialPreview_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Reload the items
        lstvDates.Items.Clear()

        For Each singleDate As Date In Dates
            ' Set the start and end date of a serial application
            Dim startdate As String = singleDate.ToLongDateString()
            ' Span counts days inclusively: Span 3 starting on the 1st ends on the 3rd, and Span 1
            ' ends the same day.
            Dim enddate As String = singleDate.AddDays(Span - 1).ToLongDateString()

            ' Create a new list view item containing the dates
            Dim lvi As New ListViewItem(startdate)
            lvi.SubItems.Add(enddate)

            ' Add the item to the list view
            lstvDates.Items.Add(lvi)
        Next
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Close()
    End Sub
End Class
