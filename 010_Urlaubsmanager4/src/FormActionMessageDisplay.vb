' A modal dialog that lists action messages, shows the long text of the selected one, and reports
' the user's choice through Result. The caller sets Buttons, OfferResolve, Actions and optionally
' Question and a title before showing the form, because the Load handler reads these once to fill
' the list and pick the visible buttons. Each button handler stores a Response in _result and
' closes the form. The caller then reads Result.
Imports EvroLor.Utils

Public Class FormActionMessageDisplay
    Public Enum ButtonLayout As Integer
        OK = 0
        YESNO = 1
        SKIPABORT = 2
        CONTINUESKIPABORT = 3
    End Enum
    Public Enum Response As Integer
        OK = 0
        CANCEL = 1
        SKIP = 2
    End Enum

    Public Property Buttons As ButtonLayout = ButtonLayout.OK
    Public Property OfferResolve As Boolean = False
    Public Property Actions As New List(Of EvroLor.Utils.ActionMessageEX)

    ''' <summary>
    ''' Starts as CANCEL, so closing the window without pressing a button yields CANCEL.
    ''' </summary>
    Dim _result As Response = Response.CANCEL

    Public ReadOnly Property Result As Response
        Get
            Return _result
        End Get
    End Property
    ''' <summary>
    ''' Setting a question also makes its label visible. Nothing in this form hides the label again.
    ''' </summary>
    Public WriteOnly Property Question As String
        Set(ByVal value As String)
            lblQuestion.Text = value
            lblQuestion.Visible = True
        End Set
    End Property
    Public Sub SetTitle(ByVal s As String)
        Me.Text = s
    End Sub
    ''' <summary>
    ''' Berechnet die richtige Überschrift für Einträge
    ''' </summary>
    Public Sub SetTitle(ByVal value As CalendarEntry)
        ' Only the calendar dates are compared, so an entry from 08:00 to 17:00 on the same day
        ' uses the single-day title.
        If value.EntryStart.Date = value.EntryEnd.Date Then
            Me.Text = String.Format( _
            My.Resources.TEXT_ActionMessageDisplayEntryTitleSingleDay, value.Type.AbsName, value.User.UserFullName, value.EntryStart.ToLongDateString)
        Else
            Me.Text = String.Format( _
            My.Resources.TEXT_ActionMessageDisplayEntryTitleMultiDay, _
            value.Type.AbsName, value.User.UserFullName, value.EntryStart.ToLongDateString, value.EntryEnd.ToLongDateString)
        End If
    End Sub

    Private Sub FormActionMessageDisplay_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call LoadActions()
        lstvActions.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        ' The OK layout shows only OK, YESNO shows Yes and No, SKIPABORT shows Skip and Abort, and
        ' CONTINUESKIPABORT adds Continue to those two.
        btnOK.Visible = Buttons = ButtonLayout.OK
        btnNo.Visible = Buttons = ButtonLayout.YESNO
        btnYes.Visible = Buttons = ButtonLayout.YESNO
        btnAbort.Visible = Buttons = ButtonLayout.SKIPABORT OrElse Buttons = ButtonLayout.CONTINUESKIPABORT
        btnSkip.Visible = Buttons = ButtonLayout.SKIPABORT OrElse Buttons = ButtonLayout.CONTINUESKIPABORT
        btnContinue.Visible = Buttons = ButtonLayout.CONTINUESKIPABORT
        ' With OfferResolve set, the confirming buttons stay disabled until the checkbox is
        ' ticked.
        If OfferResolve = True Then
            chkAdjustCollisions.Visible = True
            chkAdjustCollisions.Checked = False
            btnContinue.Enabled = False
            btnYes.Enabled = False
        End If
        ' The detail panel stays hidden until an item is selected.
        pnlInfo.Hide()
    End Sub

    Private Sub LoadActions()
        For Each a In Actions
            ' The first column has no text and only shows the icon chosen below. Action types not
            ' matched here keep the item's default image index.
            Dim i As New ListViewItem(String.Empty)
            i.SubItems.Add(a.AssociatedUser.UserFullName)
            i.SubItems.Add(a.AssociatedUser.OrgUnit.Name)
            i.SubItems.Add(a.ShortText)
            Select Case a.ActionType
                Case AType.MAILING
                    i.ImageIndex = 0
                Case AType.WARNING
                    i.ImageIndex = 2
                Case AType.INFORMATION
                    i.ImageIndex = 3
                Case AType.ERROR
                    i.ImageIndex = 4
            End Select
            ' The message object is kept in Tag so the selection handler can read its LongText.
            i.Tag = a
            lstvActions.Items.Add(i)
        Next
    End Sub

    Private Sub lstvActions_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstvActions.SelectedIndexChanged
        ' The selection event also fires when the selection is cleared. In that case the panel
        ' keeps showing the last text.
        If lstvActions.SelectedItems.Count > 0 Then
            lblLongText.Text = DirectCast(lstvActions.SelectedItems(0).Tag, ActionMessageEX).LongText
            pnlInfo.Show()
        End If
    End Sub

    Private Sub btnContinue_Click(sender As Object, e As EventArgs) Handles btnContinue.Click
        _result = Response.OK
        Me.Close()
    End Sub

    Private Sub btnSkip_Click(sender As Object, e As EventArgs) Handles btnSkip.Click
        _result = Response.SKIP
        Me.Close()
    End Sub

    Private Sub btnAbort_Click(sender As Object, e As EventArgs) Handles btnAbort.Click
        _result = Response.CANCEL
        Me.Close()
    End Sub

    Private Sub btnYes_Click(sender As Object, e As EventArgs) Handles btnYes.Click
        _result = Response.OK
        Me.Close()
    End Sub

    Private Sub btnNo_Click(sender As Object, e As EventArgs) Handles btnNo.Click
        _result = Response.CANCEL
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' The OK button reports CANCEL, so a dialog with the OK layout never returns Response.OK.
        _result = Response.CANCEL
        Me.Close()
    End Sub

    Private Sub chkAdjustCollisions_CheckedChanged(sender As Object, e As EventArgs) Handles chkAdjustCollisions.CheckedChanged
        ' Continue and Yes follow the checkbox state, so unticking it disables them again.
        btnContinue.Enabled = chkAdjustCollisions.Checked
        btnYes.Enabled = chkAdjustCollisions.Checked
    End Sub
End Class
