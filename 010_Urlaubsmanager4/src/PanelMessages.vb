' Shows the logged-in user's message inbox and outbox as list views, and lets the user read,
' compose, reply to, forward and delete messages. It also acts on the leave calendar entry
' attached to an inbox message. Load puts the UI in a neutral state and starts tmrLoad; the tick
' then fills both lists through Program.UM4. Each list item keeps its UserMessage in Tag, and
' every selection, answer, delete and approval handler reads the message back from there. The
' panel can sit embedded in a host or in its own window; the popped-up flag is persisted in
' My.Settings and reported to the host through onClose, PanelPopIn and PanelPopOut.
Imports System.Security
Imports System.Security.Cryptography
Imports System.ComponentModel

Imports EvroLor.AbsenceManagement
Imports EvroLor.Utils
Imports EvroLor.UserManagement

Public Class PanelMessages
    Inherits System.Windows.Forms.UserControl
    Implements Urlaubsmanager4.IPopUpAblePanel

    ''' <summary>
    ''' Optional progress form; the load routines update its bar and text only when this is set, so
    ''' loading also works without it.
    ''' </summary>
    Private _frmLoad As FormLoading

    ''' <summary>
    ''' Raised when the panel is dismissed while embedded; refresh is always passed as False here
    ''' and poppedOut carries the current popped-up flag.
    ''' </summary>
    Public Event onClose(ByVal refresh As Boolean, ByVal poppedOut As Boolean)
    ''' <summary>
    ''' Mirrors My.Settings.UM4_UI_PopUp_Messages. It is read on Load and written back on every pop
    ''' toggle and close.
    ''' </summary>
    Private _poppedupvalue As Boolean
    ''' <summary>
    ''' Open flag exposed through the Opened property; both close paths reset it to False.
    ''' </summary>
    Private _openedvalue As Boolean = False

    Public ReadOnly Property PoppedUp As Boolean Implements Urlaubsmanager4.IPopUpAblePanel.PoppedUp
        Get
            Return _poppedupvalue
        End Get
    End Property


    ''' <summary>
    ''' Resets the UI to read-only inbox view: action buttons disabled and compose controls hidden
    ''' until New, Answer or Forward shows them.
    ''' </summary>
    Private Sub PanelMessages_Load(sender As Object, e As EventArgs) Handles Me.Load
        tctlMessages.SelectedTab = tiInbox
        btnApprove.Enabled = False
        btnDismiss.Enabled = False
        btnPropertiesOfEntry.Enabled = False
        txtPerson.Visible = False
        btnSend.Visible = False
        btnSendTo.Visible = False

        _poppedupvalue = My.Settings.UM4_UI_PopUp_Messages

        ' Exactly one pin button shows, the one that switches away from the current state. Both
        ' stay hidden if hidePins was called before Load, because _pinsHidden is checked here.
        btnPopUpIn.Visible = Not _pinsHidden AndAlso _poppedupvalue
        btnPopUpOut.Visible = Not _pinsHidden AndAlso Not _poppedupvalue

        ' Message loading is left to tmrLoad instead of running inline, so it happens on a later
        ' tick after Load has returned.
        tmrLoad.Enabled = True
        tmrLoad.Start()

    End Sub

    ''' <summary>
    ''' The timer is stopped first so the load runs only once per Load.
    ''' </summary>
    Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmrLoad.Tick
        tmrLoad.Stop()
        tmrLoad.Enabled = False

        LoadAllMessages()
    End Sub

    Private Sub bgWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgWorker.DoWork

    End Sub

    Private Sub LoadAllMessages()
        LoadInboxMessages()
        LoadOutboxMessages()
    End Sub


    ''' <summary>
    ''' Rebuilds lstInBox from the server list. Each row holds sender, subject, date and read time,
    ''' with the UserMessage in Tag for the other handlers.
    ''' </summary>
    Private Sub LoadInboxMessages()
        Dim recipient As String = String.Empty
        lstInBox.Items.Clear()

        ' The second argument is a fixed date literal handed to the server query.
        Dim inMessages As UserMessageList = Program.UM4.GetUserInboxMessagesLight(Program.UM4.LoggedUser, #1/1/1900#)
        If _frmLoad IsNot Nothing Then
            ' The bar runs from 0 to the message count in steps of 1, so each PerformStep below
            ' advances one message.
            _frmLoad.pbStep.Step = 1
            _frmLoad.pbStep.Value = 0
            _frmLoad.pbStep.Maximum = inMessages.Count
        End If

        Dim li As ListViewItem
        Dim count As Int32 = 0
        Dim res As Int32 = inMessages.Count
        For Each msg As UserMessage In inMessages
            count += 1
            If _frmLoad IsNot Nothing Then
                _frmLoad.ElementText = String.Format(My.Resources.MSG_LoadingMsgXofX, count, res)
                _frmLoad.pbStep.PerformStep()
                ' DoEvents lets the progress form repaint during the loop; it runs only when a
                ' progress form is attached.
                Application.DoEvents()
            End If
            ' A FromUser ID of 0 or less is shown as "Admin" instead of a person's name.
            recipient = "Admin"
            If msg.FromUser.ID > 0 Then
                recipient = msg.FromUser.FirstName + " " + msg.FromUser.SurName
            End If
            li = New ListViewItem(recipient)
            li.SubItems.Add(msg.Subject)
            li.SubItems.Add(msg.MsgDate.ToString)
            ' A message counts as read when its read time is not earlier than its send date.
            ' Example: MsgRead left at DateTime.MinValue is earlier than any real MsgDate, so the
            ' row gets "-", bold font and image 0.
            If msg.MsgRead >= msg.MsgDate Then
                li.SubItems.Add(msg.MsgRead.ToString)
                li.Font = New Font(FontFamily.GenericSansSerif, 8.25!, FontStyle.Regular)
                li.ImageIndex = 1
            Else
                li.SubItems.Add("-")
                li.Font = New Font(FontFamily.GenericSansSerif, 8.25!, FontStyle.Bold)
                li.ImageIndex = 0
            End If
            ' Subitems carry their own fonts, so the item font is copied onto each one to make the
            ' whole row bold or regular.
            For Each si As ListViewItem.ListViewSubItem In li.SubItems
                si.Font = li.Font
            Next

            li.Tag = msg
            lstInBox.Items.Add(li)
        Next

        ' Striping is applied after all rows exist, so alternation follows the final row order.
        ColorizeInBox()
    End Sub

    ''' <summary>
    ''' Same as LoadInboxMessages but for sent messages: the first column shows ToUser instead of
    ''' FromUser, and it uses the same "Admin" rule and read test.
    ''' </summary>
    Private Sub LoadOutboxMessages()
        Dim recipient As String = String.Empty
        lstOutBox.Items.Clear()

        Dim outMessages As UserMessageList = Program.UM4.GetUserOutboxMessagesLight(Program.UM4.LoggedUser, #1/1/1900#)
        If _frmLoad IsNot Nothing Then
            _frmLoad.pbStep.Step = 1
            _frmLoad.pbStep.Value = 0
            _frmLoad.pbStep.Maximum = outMessages.Count
        End If

        Dim li As ListViewItem
        Dim count As Int32 = 0
        Dim res As Int32 = outMessages.Count
        For Each msg As UserMessage In outMessages
            count += 1
            If _frmLoad IsNot Nothing Then
                _frmLoad.ElementText = String.Format(My.Resources.MSG_LoadingMsgXofX, count, res)
                _frmLoad.pbStep.PerformStep()
                Application.DoEvents()
            End If
            recipient = "Admin"
            If msg.ToUser.ID > 0 Then
                recipient = msg.ToUser.FirstName + " " + msg.ToUser.SurName
            End If
            li = New ListViewItem(recipient)
            li.SubItems.Add(msg.Subject)
            li.SubItems.Add(msg.MsgDate.ToString)
            If msg.MsgRead >= msg.MsgDate Then
                li.SubItems.Add(msg.MsgRead.ToString)
                li.Font = New Font(FontFamily.GenericSansSerif, 8.25!, FontStyle.Regular)
                li.ImageIndex = 1
            Else
                li.SubItems.Add("-")
                li.Font = New Font(FontFamily.GenericSansSerif, 8.25!, FontStyle.Bold)
                li.ImageIndex = 0
            End If
            For Each si As ListViewItem.ListViewSubItem In li.SubItems
                si.Font = li.Font
            Next

            li.Tag = msg
            lstOutBox.Items.Add(li)
        Next

        ColorizeOutBox()
    End Sub

    ''' <summary>
    ''' Alternates row backgrounds, starting with white at index 0, then pale yellow, and so on.
    ''' Every subitem gets the row colour because subitems paint their own background.
    ''' </summary>
    Private Sub ColorizeInBox()
        Dim blColor As Boolean = False

        For Each lvi As ListViewItem In lstInBox.Items
            If blColor Then
                lvi.BackColor = Color.FromArgb(255, 255, 192)
            Else
                lvi.BackColor = Color.White
            End If
            For i As Integer = 0 To lvi.SubItems.Count - 1
                lvi.SubItems(i).BackColor = lvi.BackColor
            Next
            blColor = Not blColor
        Next
    End Sub

    ''' <summary>
    ''' Outbox copy of ColorizeInBox. It is called again after each sort because the stripes follow
    ''' item order.
    ''' </summary>
    Private Sub ColorizeOutBox()
        Dim blColor As Boolean = False

        For Each lvi As ListViewItem In lstOutBox.Items
            If blColor Then
                lvi.BackColor = Color.FromArgb(255, 255, 192)
            Else
                lvi.BackColor = Color.White
            End If
            For i As Integer = 0 To lvi.SubItems.Count - 1
                lvi.SubItems(i).BackColor = lvi.BackColor
            Next
            blColor = Not blColor
        Next
    End Sub

    ''' <summary>
    ''' When popped up, or when the pins are hidden, the panel owns its form and just closes it.
    ''' Otherwise it saves the popped-up flag and raises onClose so the host can remove the embedded
    ''' panel.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        _openedvalue = False
        If _pinsHidden OrElse _poppedupvalue Then
            Me.FindForm.Close()
        Else
            My.Settings.UM4_UI_PopUp_Messages = _poppedupvalue
            My.Settings.Save()
            RaiseEvent onClose(False, _poppedupvalue)
        End If
    End Sub

    ''' <summary>
    ''' Shows the selected inbox message read-only and enables calendar actions that fit its entry.
    ''' It is also called with Nothing arguments to refresh the display, and it returns early when
    ''' nothing is selected.
    ''' </summary>
    Private Sub lstInBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstInBox.SelectedIndexChanged
        If lstInBox.SelectedItems.Count = 0 Then
            Return
        End If
        Dim usrmsg As UserMessage = CType(lstInBox.SelectedItems(0).Tag, UserMessage)
        ' The attached calendar entry is fetched again by ID, so the status and deputy checks
        ' below use server data rather than the copy loaded with the list.
        If usrmsg.CalEntry IsNot Nothing Then
            usrmsg.CalEntry = Program.UM4.GetCalendarEntryByID(usrmsg.CalEntry.ID)
        End If
        txtSubject.Text = usrmsg.Subject
        txtMessageValue.Text = usrmsg.Body
        txtSubject.ReadOnly = True
        txtMessageValue.ReadOnly = True
        btnApprove.Enabled = False
        btnDismiss.Enabled = False
        btnPropertiesOfEntry.Enabled = False
        btnApproveDeputy.Visible = False

        If usrmsg.CalEntry IsNot Nothing Then
            ' An entry whose status is APPROVAL or DISAPPROVAL leaves Dismiss and Properties
            ' disabled; any other status enables both.
            Select Case usrmsg.CalEntry.ActualStatus
                Case "APPROVAL", "DISAPPROVAL"

                Case Else
                    btnDismiss.Enabled = True
                    btnPropertiesOfEntry.Enabled = True
            End Select

            ' When the logged user is the entry's deputy, the deputy approval button replaces the
            ' normal approve button.
            If usrmsg.CalEntry.Deputy.ID = Program.UM4.LoggedUser.ID Then
                btnApprove.Visible = False
                btnApproveDeputy.Visible = True
            End If

        End If


        ' Unread means MsgRead was never set or is older than MsgDate. The server call marks it
        ' read and returns the timestamp stored in MsgRead.
        If usrmsg.MsgRead = DateTime.MinValue OrElse usrmsg.MsgRead < usrmsg.MsgDate Then
            usrmsg.MsgRead = Program.UM4.SetUserMailMessageRead(usrmsg.ID)
            Me.lstInBox.SelectedItems(0).Font = New Font(FontFamily.GenericSansSerif, 8.25!, FontStyle.Regular)
            ' The row is turned from bold to regular in place, and the "-" read cell gets the new
            ' read time and read icon without a reload.
            For Each li As ListViewItem.ListViewSubItem In lstInBox.SelectedItems(0).SubItems
                li.Font = lstInBox.SelectedItems(0).Font
                If li.Text = "-" Then
                    li.Text = usrmsg.MsgRead.ToString
                    lstInBox.SelectedItems(0).ImageIndex = 1
                End If
            Next
        End If
        sctlReadMessage.RecalcLayout()
    End Sub

    ''' <summary>
    ''' Opens the user picker modally; its Saved event delivers the chosen users to
    ''' SelectRecipients.
    ''' </summary>
    Private Sub btnSendTo_Click(sender As Object, e As EventArgs) Handles btnSendTo.Click
        Dim fauss As New EvroLor.Controls.FormEvrolorUserSelection(Program.UM4, EvroLor.Controls.FormEvrolorUserSelection.modes.standard)
        AddHandler fauss.Saved, AddressOf SelectRecipients
        fauss.ShowDialog()
    End Sub

    ''' <summary>
    ''' Joins the users' full names with ";" and leaves no trailing separator. Example: two users
    ''' give "Anna Berg;Carl Dahl". The list itself goes into txtPerson.Tag, which is what
    ''' btnSend_Click reads.
    ''' </summary>
    Private Sub SelectRecipients(ByVal ul As IEnumerable(Of User))
        txtPerson.Text = String.Empty
        Dim x As Int32 = 0
        For x = 0 To ul.Count - 1
            If x < ul.Count - 1 Then
                txtPerson.Text += ul(x).FirstName + " " + ul(x).SurName + ";"
            Else
                txtPerson.Text += ul(x).FirstName + " " + ul(x).SurName
            End If
        Next
        txtPerson.Tag = ul
    End Sub

    ''' <summary>
    ''' Switches the editor into compose mode: it clears subject and body, makes them editable and
    ''' shows the recipient and send controls.
    ''' </summary>
    Private Sub btnNewMessage_Click(sender As Object, e As EventArgs) Handles btnNewMessage.Click
        txtPerson.Visible = True
        btnSend.Visible = True
        btnSendTo.Visible = True
        txtSubject.Text = String.Empty
        txtMessageValue.Text = String.Empty
        txtSubject.ReadOnly = False
        txtMessageValue.ReadOnly = False
    End Sub

    ''' <summary>
    ''' Sends one separate message to each user stored in txtPerson.Tag. It returns silently when
    ''' there are no recipients or the body is blank.
    ''' </summary>
    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        Dim ul As IEnumerable(Of User) = CType(txtPerson.Tag, IEnumerable(Of User))
        If ul Is Nothing OrElse ul.Count = 0 Then
            Return
        End If
        ' A blank subject does not block sending; it is replaced by the localized word for subject
        ' in parentheses.
        If txtSubject.Text.Trim = String.Empty Then
            txtSubject.Text = "(" + My.Resources.WORD_Subject + ")"
        End If
        If txtMessageValue.Text.Trim = String.Empty Then
            Return
        End If
        For Each usr As User In ul
            Dim usrmsg As New UserMessage
            usrmsg.FromUser = Program.UM4.LoggedUser
            usrmsg.ToUser = usr
            usrmsg.Subject = txtSubject.Text
            usrmsg.Body = txtMessageValue.Text

            ' The ID returned by the server is stored on the message object, which is not kept
            ' afterwards; the outbox reload below shows the sent messages.
            usrmsg.ID = Program.UM4.SetUserMailMessage(usrmsg)
        Next

        txtPerson.Visible = False
        btnSend.Visible = False
        btnSendTo.Visible = False

        txtSubject.Text = String.Empty
        txtMessageValue.Text = String.Empty
        txtSubject.ReadOnly = True
        txtMessageValue.ReadOnly = True

        ' Leaves compose mode, shows the selected inbox message again if there is one, and reloads
        ' only the outbox, where the new messages appear.
        lstInBox_SelectedIndexChanged(Nothing, Nothing)
        LoadOutboxMessages()
    End Sub

    ''' <summary>
    ''' Pre-fills a reply: prefixed subject, a quoted header with sender and date, then the original
    ''' body. The original sender becomes the only recipient.
    ''' </summary>
    Private Sub btnAnswer_Click(sender As Object, e As EventArgs) Handles btnAnswer.Click
        If lstInBox.SelectedItems.Count = 0 Then
            Return
        End If
        Dim usrmsg As UserMessage = CType(lstInBox.SelectedItems(0).Tag, UserMessage)
        txtSubject.Text = My.Resources.WORD_Reply + " " + usrmsg.Subject
        txtMessageValue.Text = Environment.NewLine + Environment.NewLine + String.Format(My.Resources.MSG_User_wrote_on, usrmsg.FromUser.FirstName + " " + usrmsg.FromUser.SurName, usrmsg.MsgDate.ToString) + Environment.NewLine + Environment.NewLine + usrmsg.Body

        Dim ulist As New List(Of User)
        ulist.Add(usrmsg.FromUser)
        SelectRecipients(ulist)
        txtPerson.Visible = True
        btnSend.Visible = True
        btnSendTo.Visible = True
        txtSubject.ReadOnly = False
        txtMessageValue.ReadOnly = False
        ' Caret at position 0 so the user types above the quoted text.
        txtMessageValue.Focus()
        txtMessageValue.SelectionStart = 0
        txtMessageValue.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Like btnAnswer_Click but with the forward prefix. It does not touch txtPerson or its Tag, so
    ''' btnSend uses whatever recipient list is already stored there.
    ''' </summary>
    Private Sub btnForward_Click(sender As Object, e As EventArgs) Handles btnForward.Click
        If lstInBox.SelectedItems.Count = 0 Then
            Return
        End If
        Dim usrmsg As UserMessage = CType(lstInBox.SelectedItems(0).Tag, UserMessage)
        txtSubject.Text = My.Resources.WORD_Forward + " " + usrmsg.Subject
        txtMessageValue.Text = Environment.NewLine + Environment.NewLine + String.Format(My.Resources.MSG_User_wrote_on, usrmsg.FromUser.FirstName + " " + usrmsg.FromUser.SurName, usrmsg.MsgDate.ToString) + Environment.NewLine + Environment.NewLine + usrmsg.Body

        txtPerson.Visible = True
        btnSend.Visible = True
        btnSendTo.Visible = True
        txtSubject.ReadOnly = False
        txtMessageValue.ReadOnly = False
        txtMessageValue.Focus()
        txtMessageValue.SelectionStart = 0
        txtMessageValue.SelectionLength = 0

    End Sub

    ''' <summary>
    ''' Works on the list of whichever tab is active, inbox unless the outbox tab is selected.
    ''' </summary>
    Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click
        Dim lv As ListView = lstInBox
        If tiOutbox.IsSelected Then
            lv = lstOutBox
        End If
        For Each item As ListViewItem In lv.Items
            item.Selected = True
        Next
    End Sub

    ''' <summary>
    ''' Deletes every selected message in the active list. The second argument tells the server
    ''' which mailbox to delete from: 1 for inbox, 2 for outbox. The list is rebuilt only after the
    ''' loop, so the items being enumerated are not changed during it.
    ''' </summary>
    Private Sub btnDelSelItems_Click(sender As Object, e As EventArgs) Handles btnDelSelItems.Click
        Dim lv As ListView = lstInBox
        If tiOutbox.IsSelected Then
            lv = lstOutBox
        End If
        For Each item As ListViewItem In lv.Items
            If item.Selected Then
                Dim usrmsg As UserMessage = CType(item.Tag, UserMessage)
                If tiOutbox.IsSelected Then
                    Program.UM4.DeleteUserMailMessage(usrmsg, 2)
                Else
                    Program.UM4.DeleteUserMailMessage(usrmsg, 1)
                End If
            End If
        Next

        If tiInbox.IsSelected Then
            LoadInboxMessages()
            ' After the inbox reload nothing is selected, so this call returns at once and the
            ' editor keeps its last content.
            lstInBox_SelectedIndexChanged(Nothing, Nothing)
        Else
            LoadOutboxMessages()
        End If
    End Sub

    ''' <summary>
    ''' Each column click moves Ascending to Descending and back; the first click from None gives
    ''' Ascending. The order is not reset when a different column is clicked.
    ''' </summary>
    Private Sub lstOutBox_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstOutBox.ColumnClick
        Select Case lstOutBox.Sorting
            Case SortOrder.None
                lstOutBox.Sorting = SortOrder.Ascending
            Case SortOrder.Ascending
                lstOutBox.Sorting = SortOrder.Descending
            Case SortOrder.Descending
                lstOutBox.Sorting = SortOrder.Ascending
        End Select

        ' Assigning ListViewItemSorter makes the ListView sort at once with the new comparer; the
        ' stripes are then reapplied to the new order.
        lstOutBox.ListViewItemSorter = New mixedListViewItemComparer(e.Column, lstOutBox.Sorting)
        ColorizeOutBox()
    End Sub

    ''' <summary>
    ''' Shows the selected sent message read-only. Calendar actions stay disabled because they apply
    ''' only to inbox messages.
    ''' </summary>
    Private Sub lstOutBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstOutBox.SelectedIndexChanged
        If lstOutBox.SelectedItems.Count = 0 Then
            Return
        End If
        Dim usrmsg As UserMessage = CType(lstOutBox.SelectedItems(0).Tag, UserMessage)
        If usrmsg.CalEntry IsNot Nothing Then
            usrmsg.CalEntry = Program.UM4.GetCalendarEntryByID(usrmsg.CalEntry.ID)
        End If
        txtSubject.Text = usrmsg.Subject
        txtMessageValue.Text = usrmsg.Body
        txtSubject.ReadOnly = True
        txtMessageValue.ReadOnly = True

        btnApprove.Enabled = False
        btnDismiss.Enabled = False
        btnPropertiesOfEntry.Enabled = False
        btnApprove.Enabled = False
        btnDismiss.Enabled = False
    End Sub

    ''' <summary>
    ''' Ends the popped-up state: it saves the flag and closes the popup window, then raises
    ''' PanelPopIn so the host can embed the panel again.
    ''' </summary>
    Private Sub btnPopUpIn_Click(sender As Object, e As EventArgs) Handles btnPopUpIn.Click
        _poppedupvalue = Not _poppedupvalue
        My.Settings.UM4_UI_PopUp_Messages = _poppedupvalue
        My.Settings.Save()
        btnPopUpIn.Visible = False
        btnPopUpOut.Visible = True

        Me.FindForm.Close()

        RaiseEvent PanelPopIn(Me)
    End Sub

    ''' <summary>
    ''' Switches to popped-up: it saves the flag, swaps the pin buttons and leaves any rehosting of
    ''' the panel to the PanelPopOut handlers.
    ''' </summary>
    Private Sub btnPopUpOut_Click(sender As Object, e As EventArgs) Handles btnPopUpOut.Click
        _poppedupvalue = Not _poppedupvalue
        My.Settings.UM4_UI_PopUp_Messages = _poppedupvalue
        My.Settings.Save()
        btnPopUpIn.Visible = True
        btnPopUpOut.Visible = False

        RaiseEvent PanelPopOut(Me)
    End Sub

    ''' <summary>
    ''' Interface close used by the host. Unlike btnClose it always saves the flag and raises
    ''' onClose, whatever the popped-up state.
    ''' </summary>
    Public Sub CloseThis() Implements Urlaubsmanager4.IPopUpAblePanel.CloseThis
        My.Settings.UM4_UI_PopUp_Messages = _poppedupvalue
        My.Settings.Save()
        _openedvalue = False
        RaiseEvent onClose(False, _poppedupvalue)
    End Sub

    ''' <summary>
    ''' Sorts list rows by one column's text, comparing as dates when both cells are dates or the
    ''' unread marker "-".
    ''' </summary>
    Private Class mixedListViewItemComparer
        Implements IComparer

        Private column As Integer
        Private order As SortOrder

        Public Sub New()
            column = 0
            order = SortOrder.Ascending
        End Sub

        Public Sub New(ByVal column As Integer, ByVal order As SortOrder)
            Me.column = column
            Me.order = order
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
                        Implements IComparer.Compare
            Dim strCompare As String = CType(x, ListViewItem).SubItems(column).Text
            Dim strCompareTo As String = CType(y, ListViewItem).SubItems(column).Text

            Dim iCompare As Integer
            ' "-" counts as DateTime.MaxValue, so unread rows sort after every dated row when
            ' ascending. Example: "-" against a parsed date gives a positive result, so "-" comes
            ' second.
            If IsDate(strCompare) OrElse strCompare = "-" Then
                If IsDate(strCompareTo) OrElse strCompareTo = "-" Then
                    Dim dtCompare As DateTime
                    If strCompare = "-" Then dtCompare = DateTime.MaxValue Else dtCompare = DateTime.Parse(strCompare)
                    Dim dtCompareTo As DateTime
                    If strCompareTo = "-" Then dtCompareTo = DateTime.MaxValue Else dtCompareTo = DateTime.Parse(strCompareTo)
                    iCompare = DateTime.Compare(dtCompare, dtCompareTo)
                Else
                    ' dt wert vs string comp. wert
                    iCompare = String.Compare(strCompare, strCompareTo)
                End If
            Else
                iCompare = String.Compare(strCompare, strCompareTo)
            End If

            ' Descending just negates the ascending result.
            If order = SortOrder.Descending Then
                iCompare *= -1
            End If
            Return iCompare
        End Function
    End Class

    Public Property Opened As Boolean Implements IPopUpAblePanel.Opened
        Get
            Return _openedvalue
        End Get
        Set(value As Boolean)
            _openedvalue = value
        End Set
    End Property
    Public Event PanelPopIn(ByVal sender As IPopUpAblePanel) Implements IPopUpAblePanel.PanelPopIn
    Public Event PanelPopOut(ByVal sender As IPopUpAblePanel) Implements IPopUpAblePanel.PanelPopOut

    ''' <summary>
    ''' Inbox counterpart of lstOutBox_ColumnClick, with the same sort cycling and restriping.
    ''' </summary>
    Private Sub lstInBox_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstInBox.ColumnClick
        Select Case lstInBox.Sorting
            Case SortOrder.None
                lstInBox.Sorting = SortOrder.Ascending
            Case SortOrder.Ascending
                lstInBox.Sorting = SortOrder.Descending
            Case SortOrder.Descending
                lstInBox.Sorting = SortOrder.Ascending
        End Select

        lstInBox.ListViewItemSorter = New mixedListViewItemComparer(e.Column, lstInBox.Sorting)
        ColorizeInBox()
    End Sub

    ''' <summary>
    ''' Set by hidePins. Load and btnClose check it so an instance with hidden pins keeps them
    ''' hidden and always closes its own form.
    ''' </summary>
    Private _pinsHidden As Boolean = False
    ''' <summary>
    ''' To take effect it has to be called before Load; Load reads _pinsHidden to set the pin button
    ''' visibility.
    ''' </summary>
    Public Sub hidePins()
        btnPopUpIn.Visible = False
        btnPopUpOut.Visible = False

        _pinsHidden = True
    End Sub

    ''' <summary>
    ''' Sends the attached calendar entry to the server with status DEPUTYAPPROVAL. A non-empty sErg
    ''' after the call is shown to the user and the inbox is not reloaded.
    ''' </summary>
    Private Sub btnApproveDeputy_Click(sender As Object, e As EventArgs) Handles btnApproveDeputy.Click
        If lstInBox.SelectedItems.Count = 0 Then
            Return
        End If

        Dim usrmsg As UserMessage = DirectCast(lstInBox.SelectedItems(0).Tag, UserMessage)

        Dim sErg As String = ""
        Program.UM4.SetCalendarEntry(usrmsg.CalEntry, "DEPUTYAPPROVAL", True, sErg, False, "", Nothing, False)
        If Not String.IsNullOrEmpty(sErg) Then
            MessageBox.Show(sErg)
            Return
        End If
        LoadInboxMessages()

    End Sub

    ''' <summary>
    ''' Same flow as deputy approval but sets DISAPPROVAL. After a reload, selecting the message
    ''' again leaves Dismiss disabled because of the status check in lstInBox_SelectedIndexChanged.
    ''' </summary>
    Private Sub btnDismiss_Click(sender As Object, e As EventArgs) Handles btnDismiss.Click
        If lstInBox.SelectedItems.Count = 0 Then
            Return
        End If

        Dim sErg As String = ""
        Program.UM4.SetCalendarEntry(DirectCast(lstInBox.SelectedItems(0).Tag, UserMessage).CalEntry, "DISAPPROVAL", True, sErg, False, "", Nothing, False)
        If Not String.IsNullOrEmpty(sErg) Then
            MessageBox.Show(sErg)
            Return
        End If
        LoadInboxMessages()
    End Sub

    ''' <summary>
    ''' Opens the selected message's calendar entry in a modal properties form. This uses the entry
    ''' as last refreshed on selection.
    ''' </summary>
    Private Sub btnPropertiesOfEntry_Click(sender As Object, e As EventArgs) Handles btnPropertiesOfEntry.Click
        If lstInBox.SelectedItems.Count = 0 Then
            Return
        End If

        Dim f As New FormEntryProperties
        f.Entry = DirectCast(lstInBox.SelectedItems(0).Tag, UserMessage).CalEntry
        f.ShowDialog()
    End Sub
End Class
