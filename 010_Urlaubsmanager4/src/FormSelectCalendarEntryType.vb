' Lists the calendar entry types from Program.UM4 and reports the one the user picks through the
' saved event, then closes. Overtime types are listed only when the global parameter
' OVERTIME_MODULE equals "1". Each row keeps its CalendarEntryType in Tag, so double-click and OK
' can hand back the object itself. Cancel closes without raising saved.
Imports EvroLor.Utils
Public Class FormSelectCalendarEntryType

    Public Delegate Sub savedEventHandler(ct As EvroLor.Utils.CalendarEntryType)

    Public Event saved As savedEventHandler


    Private Sub FormSelectCalendarEntryType_Load(sender As Object, e As EventArgs) Handles Me.Load
        GetAbsences()
    End Sub

    ''' <summary>
    ''' Get all available absences
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetAbsences()
        ' Clearing first means loading the list again does not duplicate rows.
        lstAbsences.Items.Clear()

        ' The empty list created here is replaced at once by the returned list.
        Dim absencelist As New CalendarEntryTypeList
        absencelist = Program.UM4.GetCalendarEntryTypes

        Dim listItem As New ListViewItem

        For Each ab As CalendarEntryType In absencelist
            ' The parameter is read again for each type. With any value other than "1", a type
            ' whose IsOvertime is True is skipped, while other types are always shown.
            If Program.UM4.GetGlobalParameter("OVERTIME_MODULE") = "1" OrElse Not ab.IsOvertime Then
                'setting values to listview
                listItem = New ListViewItem
                listItem.Tag = ab
                listItem.Text = ab.AbsName
                ' The stored colors are 32-bit ARGB integers.
                listItem.ForeColor = Color.FromArgb(ab.ForeColor)
                listItem.BackColor = Color.FromArgb(ab.BackColor)

                listItem.SubItems.Add(ab.ClassLabel)

                'setting color to each column
                For Each lit As ListViewItem.ListViewSubItem In listItem.SubItems
                    lit.ForeColor = Color.FromArgb(ab.ForeColor)
                    lit.BackColor = Color.FromArgb(ab.BackColor)
                Next


                lstAbsences.Items.Add(listItem)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Listview double clicked
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstAbsences_DoubleClick(sender As Object, e As EventArgs) Handles lstAbsences.DoubleClick
        If lstAbsences.SelectedItems.Count > 0 Then
            ' Only the first selected row is reported. With no selection, nothing is raised and
            ' the form stays open.
            RaiseEvent saved(CType(lstAbsences.SelectedItems(0).Tag, CalendarEntryType))
            Me.Close() 'close form
        End If
    End Sub

    ''' <summary>
    ''' OK button pressed
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If lstAbsences.SelectedItems.Count > 0 Then
            RaiseEvent saved(CType(lstAbsences.SelectedItems(0).Tag, CalendarEntryType))
            Me.Close() 'close form
        End If
    End Sub

    ''' <summary>
    ''' Cancel pressed
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Subscribers receive no saved event when the user cancels.
        Me.Close()
        MyBase.Dispose()
    End Sub

End Class
