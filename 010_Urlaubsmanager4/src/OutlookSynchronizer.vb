' Mirrors absence calendar entries into an Outlook/Exchange calendar folder through Redemption,
' and sends notification mails built from an HTML template. Each appointment written by
' SyncAppointment carries two named properties, a boolean marker and the calendar entry's ID.
' GetUM3Items filters on these properties to find earlier appointments again, so that they can be
' updated, de-duplicated or deleted. GetUM3Items needs both the RDO session and the MAPIUtils
' helper that the constructor creates. Results go back through Program.UM4: a sync status per
' calendar entry, and a sent flag per user message.
Imports System.Runtime.CompilerServices
Imports EvrolorUtils
Imports AbsenceManagement
Imports DataManagement
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices

Imports UserManagement

Public Class OutlookSynchronizer

    ''' <summary>
    ''' Property-set GUID shared by both marker properties. Writing (Add_Property*) and filtering
    ''' (GetUM3Items) must use the same GUID and names, or appointments from earlier runs are no
    ''' longer found.
    ''' </summary>
    Private Const CdoPropPublicStrings As String = "{00020329-0000-0000-C000-000000000046}"

    Private Const PR_RECALCULATE_FREEBUSY As Integer = &H10F2000B
    Private Const PR_FREEBUSY_DATA As Integer = &H686C0102

    'Property types
    Private Const PT_DOUBLE As Integer = &H5
    ''' <summary>
    ''' A type code is ORed into the property ID that GetIDsFromNames returns, forming a full
    ''' property tag. The type must match the one used when the value was written: PT_BOOLEAN for
    ''' the marker and PT_LONG for the entry ID.
    ''' </summary>
    Private Const PT_I2 = &H2
    Private Const PT_LONG = &H3
    Private Const PT_BOOLEAN = &HB
    Private Const PT_OBJECT = &HD
    Private Const PT_STRING8 = &H1E
    Private Const PT_UNICODE = &H1F
    Private Const PT_SYSTIME = &H40
    Private Const PT_CLSID = &H48
    Private Const PT_BINARY = &H102

    ''' <summary>
    ''' Names of the two named properties: the flag that marks an appointment as written here, and
    ''' the calendar entry ID it mirrors.
    ''' </summary>
    Private Const UM4_Entry As String = "UM4_Entry"
    Private Const UM4_EntryID As String = "UM4_EntryID"

    ''' <summary>
    ''' Session used by GetUM3Items to open messages by ID. It can be replaced through RSession.
    ''' </summary>
    Private _rSession As Redemption.RDOSession = Nothing
    Private _rUtils As Redemption.MAPIUtils = Nothing

    ''' <summary>
    ''' Errors are swallowed, so construction itself never throws. If the session or MAPIUtils
    ''' cannot be created, the fields stay Nothing and later calls fail.
    ''' </summary>
    Sub New()
        Try
            _rSession = RedemptionLoader.new_RDOSession()
            ' If logon fails, _rUtils is never created, so GetUM3Items fails at its first row and
            ' raises the error to its caller.
            _rSession.Logon()
        Catch ex As Exception
            Exit Sub
        End Try

        Try
            _rUtils = RedemptionLoader.new_MAPIUtils()
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Deletes every appointment tagged with the entry's ID. The status is set True even when none
    ''' was found. Any exception, from the lookup or a Delete, records False, and items deleted
    ''' before the failure stay deleted.
    ''' </summary>
    Public Sub DeleteAppointment(ByVal calFolder As Redemption.RDOFolder, ByVal calEntry As EvroLor.Utils.CalendarEntry)
        Try
            Dim UME3Items As List(Of Redemption.RDOAppointmentItem) = GetUM3Items(calFolder, calEntry.ID)

            If UME3Items.Count > 0 Then
                For i As Integer = 0 To UME3Items.Count - 1
                    UME3Items.Item(i).Delete()
                Next
            End If
            Program.UM4.SetCalendarEntrySyncStatus(calEntry, True)
        Catch ex As Exception
            Program.UM4.SetCalendarEntrySyncStatus(calEntry, False)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing, and leaves the sync status untouched, for entry types without DoExchangeEntry.
    ''' Otherwise it reuses the first tagged appointment for this entry, or creates a new one.
    ''' </summary>
    Public Sub SyncAppointment(ByVal calFolder As Redemption.RDOFolder, ByVal calEntry As EvroLor.Utils.CalendarEntry)

        If calEntry.Type.DoExchangeEntry Then
            Try
                Dim UME3Items As List(Of Redemption.RDOAppointmentItem) = GetUM3Items(calFolder, calEntry.ID)
                Dim UMEItem As Redemption.RDOAppointmentItem

                If UME3Items.Count > 0 Then
                    If UME3Items.Count > 1 Then
                        ' Removes duplicates from index 1 onward so that item 0 is kept and
                        ' updated, leaving at most one appointment per entry.
                        For i As Integer = 1 To UME3Items.Count - 1
                            UME3Items.Item(i).Delete()
                        Next
                    End If
                    UMEItem = UME3Items.Item(0)
                Else
                    UMEItem = calFolder.Items.Add("IPM.Appointment")
                    'new
                End If

                ' The tags are written on every pass, so a newly created item can be found by
                ' GetUM3Items once it is saved.
                Me.Add_PropertyBool(UMEItem, CdoPropPublicStrings, PT_BOOLEAN, UM4_Entry, True)
                Add_PropertyLong(UMEItem, CdoPropPublicStrings, PT_LONG, UM4_EntryID, calEntry.ID)

                UMEItem.Subject = calEntry.Type.AbsName + " - " + calEntry.User.FirstName + " " + calEntry.User.SurName
                UMEItem.Start = calEntry.EntryStart
                UMEItem.End = calEntry.EntryEnd

                ' set start time for entries with daytime
                If Not calEntry.Type.CalClass.Contains("OVERTIME") Then
                    Dim tmpDate As Date = calEntry.EntryStart.Date

                    Select Case calEntry.EntryDayTime.ID
                        Case "MORNING"
                            ' A morning runs 00:00–12:00 and an afternoon 12:01–23:59, so the two
                            ' halves never share the 12:00 minute.
                            UMEItem.Start = tmpDate.AddHours(0).AddMinutes(0)
                            UMEItem.End = tmpDate.AddHours(12).AddMinutes(0)
                            UMEItem.AllDayEvent = False
                            Exit Select
                        Case "AFTERNOON"
                            UMEItem.Start = tmpDate.AddHours(12).AddMinutes(1)
                            UMEItem.End = tmpDate.AddHours(23).AddMinutes(59)
                            UMEItem.AllDayEvent = False
                            Exit Select
                        Case Else
                            UMEItem.AllDayEvent = True
                            ' A single-point entry becomes an all-day event from 00:00 to 23:59 of
                            ' its start day.
                            If calEntry.EntryStart = calEntry.EntryEnd Then
                                UMEItem.Start = tmpDate.AddHours(0).AddMinutes(0)
                                UMEItem.End = tmpDate.AddHours(23).AddMinutes(59)
                            Else
                                UMEItem.Start = tmpDate.AddHours(0).AddMinutes(0)
                                ' For a multi-day entry whose end is exactly midnight, the end is
                                ' pushed to 23:59 of that same day. For example, an end of 00:00
                                ' on the last day becomes 23:59 on that day. Any other end time is
                                ' kept as given.
                                If calEntry.EntryEnd.Hour = 0 AndAlso calEntry.EntryEnd.Minute = 0 Then
                                    UMEItem.End = calEntry.EntryEnd.AddHours(23).AddMinutes(59)
                                Else
                                    UMEItem.End = calEntry.EntryEnd
                                End If
                            End If

                            Exit Select
                    End Select
                End If

                UMEItem.Categories = calEntry.Type.AbsName
                UMEItem.Body = calEntry.Comment

                ' Reminders are switched off. Absences show as out-of-office, and other types show
                ' as busy.
                UMEItem.ReminderSet = False
                If Not calEntry.Type.IsAbsence Then
                    UMEItem.BusyStatus = Redemption.rdoBusyStatus.olBusy
                Else
                    UMEItem.BusyStatus = Redemption.rdoBusyStatus.olOutOfOffice
                End If

                ' Only approved entries are saved. For any other status the appointment is
                ' deleted, including a newly created unsaved one, so withdrawn or pending entries
                ' vanish from the calendar. A failed delete is ignored, so the status is still set
                ' True.
                If calEntry.ActualStatus = "APPROVAL" Then
                    UMEItem.Save()
                Else
                    Try
                        UMEItem.Delete()
                    Catch ex As Exception
                    End Try
                End If

                Program.UM4.SetCalendarEntrySyncStatus(calEntry, True)

            Catch ex As Exception
                Program.UM4.SetCalendarEntrySyncStatus(calEntry, False)
            End Try
        End If

    End Sub

    Private Sub DeleteAllAppointments(ByVal calFolder As Redemption.RDOFolder)

        Dim UME3Items As List(Of Redemption.RDOAppointmentItem) = GetUM3Items(calFolder)

        If UME3Items.Count > 0 Then
            For i As Integer = 0 To UME3Items.Count - 1
                UME3Items.Item(i).Delete()
            Next
        End If


    End Sub

    Public Property RSession() As Redemption.RDOSession
        Set(ByVal value As Redemption.RDOSession)
            _rSession = value
        End Set
        Get
            Return _rSession
        End Get
    End Property

    ''' <summary>
    ''' Has no error handling. A missing template file or a failed Send propagates to the caller,
    ''' and the message is then not marked sent. The mail item is created in the given folder as
    ''' IPM.Note.
    ''' </summary>
    Public Sub SyncUserMessage(ByVal calFolder As Redemption.RDOFolder, ByVal mail As EvroLor.Utils.UserMessage)

        ' The templates lie in the program's folder.
        Dim resourcePath As String = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
        Dim imgFileName As String = resourcePath & "\Templates\img\logo.png"
        Dim MessageBodyStr As String = File.ReadAllText(resourcePath & "\Templates\HTMLMailTemplate.htm")

        'refresh ToUser
        mail.ToUser = Program.UM4.GetUser(mail.ToUser.ID, False, False, True, False)

        Dim ToMailAddress As String = mail.ToUser.Email
        Dim ToExchangeID As String = String.Empty

        ' An address that fails the pattern is dropped in favour of the user's Exchange ID.
        If Not Me.CheckEmailAddress(ToMailAddress) Then
            ToMailAddress = String.Empty
            ToExchangeID = Program.UM4.GetUserExchangeID(mail.ToUser)
        End If

        ' An empty or invalid address with no Exchange ID marks the message as sent without building a mail.
        If ToMailAddress.Trim = String.Empty AndAlso String.IsNullOrWhiteSpace(ToExchangeID) Then
            Program.UM4.SetUserMailMessageSent(mail, True)
            Exit Sub
        End If

        Dim eMailItem As Redemption.RDOMail = Nothing

        eMailItem = calFolder.Items.Add("IPM.Note")
        eMailItem.Subject = mail.Subject

        ' Exactly one recipient is added; the mail address wins over the Exchange ID.
        If ToMailAddress <> String.Empty Then
            eMailItem.Recipients.Add(ToMailAddress)
        ElseIf ToExchangeID <> String.Empty Then
            eMailItem.Recipients.Add(ToExchangeID)
        End If

        ' Subject and body are HTML-encoded before insertion. The line breaks in the body are then
        ' turned into <br>.
        MessageBodyStr = MessageBodyStr.Replace("{SUBJECT}", System.Net.WebUtility.HtmlEncode(mail.Subject))
        MessageBodyStr = MessageBodyStr.Replace("{TEXTBODY}", System.Net.WebUtility.HtmlEncode(mail.Body).Replace(vbCrLf, "<br>"))

        ' Every branch below replaces {LINKS}, so the placeholder never reaches the mail. The link
        ' resources are format strings whose {0} receives the entry ID.
        Dim LinksBody As String
        ' Applications that need a deputy's approval: the DEPUTY_MUST_APPROVE parameter is "1" and
        ' a deputy is set. A recipient other than the requester, with ShowActionLinks on, gets
        ' approve/reject-deputy links; everyone else gets only the main-view link.
        If mail.CalEntry.ID > 0 AndAlso mail.CalEntry.ActualStatus = "APPLICATION" AndAlso
            Program.UM4.GetGlobalParameter("DEPUTY_MUST_APPROVE") = "1" AndAlso Not mail.CalEntry.Deputy Is Nothing AndAlso mail.CalEntry.Deputy.ID > 0 Then

            If mail.ShowActionLinks AndAlso mail.ToUser.ID <> mail.CalEntry.User.ID Then
                LinksBody = My.Resources.MAIL_LINK_ApproveDeputyRequest + vbCrLf +
                    My.Resources.MAIL_LINK_RejectDeputyRequest + vbCrLf +
                    "<br>" + My.Resources.MAIL_LINK_OpenMainView
            Else
                LinksBody = My.Resources.MAIL_LINK_OpenMainView
            End If

            If mail.CalEntry.ID > 0 Then
                LinksBody = String.Format(LinksBody, mail.CalEntry.ID)
                MessageBodyStr = MessageBodyStr.Replace("{LINKS}", LinksBody)
            Else
                MessageBodyStr = MessageBodyStr.Replace("{LINKS}", String.Empty)
            End If
        ElseIf mail.CalEntry.ID > 0 AndAlso mail.CalEntry.ActualStatus = "CANCELAPPLICATION" Then
            If mail.ShowActionLinks AndAlso mail.ToUser.ID <> mail.CalEntry.User.ID Then
                LinksBody = My.Resources.MAIL_LINK_ApproveCancelation + vbCrLf +
                    My.Resources.MAIL_LINK_DismissCancelation + vbCrLf +
                    "<br>" + My.Resources.MAIL_LINK_OpenMainView
            Else
                LinksBody = My.Resources.MAIL_LINK_OpenMainView
            End If

            If mail.CalEntry.ID > 0 Then
                LinksBody = String.Format(LinksBody, mail.CalEntry.ID)
                MessageBodyStr = MessageBodyStr.Replace("{LINKS}", LinksBody)
            Else
                MessageBodyStr = MessageBodyStr.Replace("{LINKS}", String.Empty)
            End If
        Else
            ' Plain applications, entries approved by the deputy and partial approvals get
            ' approve/dismiss-entry links under the same recipient rule.
            If mail.CalEntry.ID > 0 AndAlso (mail.CalEntry.ActualStatus = "DEPUTYAPPROVAL" OrElse
                                            mail.CalEntry.ActualStatus = "APPLICATION" OrElse
                                            mail.CalEntry.ActualStatus = "PARTIALAPPROVAL") Then
                If mail.ShowActionLinks AndAlso mail.ToUser.ID <> mail.CalEntry.User.ID Then
                    LinksBody = My.Resources.MAIL_LINK_ApproveEntry + vbCrLf +
                        My.Resources.MAIL_LINK_DismissEntry + vbCrLf +
                        "<br>" + My.Resources.MAIL_LINK_OpenMainView
                Else
                    LinksBody = My.Resources.MAIL_LINK_OpenMainView
                End If

                If mail.CalEntry.ID > 0 Then
                    LinksBody = String.Format(LinksBody, mail.CalEntry.ID)
                    MessageBodyStr = MessageBodyStr.Replace("{LINKS}", LinksBody)
                Else
                    MessageBodyStr = MessageBodyStr.Replace("{LINKS}", String.Empty)
                End If
            Else
                ' For an approved entry, only its deputy gets the main-view link; all other cases
                ' get no links.
                If mail.CalEntry.ID > 0 AndAlso mail.CalEntry.ActualStatus = "APPROVAL" AndAlso mail.CalEntry.Deputy IsNot Nothing AndAlso mail.CalEntry.Deputy.ID = mail.ToUser.ID Then
                    MessageBodyStr = MessageBodyStr.Replace("{LINKS}", String.Format(My.Resources.MAIL_LINK_OpenMainView, mail.CalEntry.ID))
                Else
                    MessageBodyStr = MessageBodyStr.Replace("{LINKS}", String.Empty)
                End If
            End If
        End If

        ' Fixed placeholders are filled last, after all content is in place.
        MessageBodyStr = MessageBodyStr.Replace("{APPNAME}", "UrlaubsManager")
        MessageBodyStr = MessageBodyStr.Replace("{VERSION}", "4")
        MessageBodyStr = MessageBodyStr.Replace("{COLOR}", "FFFFFF")

        ' Umlauts and ß are converted to HTML entities after every insertion, so text from the
        ' template, subject, body and resources is all covered.
        MessageBodyStr = MessageBodyStr.Replace("Ü", "&Uuml;")
        MessageBodyStr = MessageBodyStr.Replace("ü", "&uuml;")
        MessageBodyStr = MessageBodyStr.Replace("Ö", "&Ouml;")
        MessageBodyStr = MessageBodyStr.Replace("ö", "&ouml;")
        MessageBodyStr = MessageBodyStr.Replace("Ä", "&Auml;")
        MessageBodyStr = MessageBodyStr.Replace("ä", "&auml;")
        MessageBodyStr = MessageBodyStr.Replace("ß", "&szlig;")

        eMailItem.HTMLBody = MessageBodyStr

        ' Attaches the logo with two property values set on the attachment. If adding or tagging
        ' it fails, all attachments are cleared and the mail is sent without the image rather than
        ' failing.
        Try
            Dim attach As Redemption.RDOAttachment = eMailItem.Attachments.Add(imgFileName)
            attach(&H370E001E) = "image/png"
            attach(&H3712001E) = "imgID"
        Catch ex As Exception
            eMailItem.Attachments.Clear()
        End Try

        ' The message is marked sent only after Send returns without an exception.
        eMailItem.Send()
        Program.UM4.SetUserMailMessageSent(mail, True)

    End Sub

    ''' <summary>
    ''' Restricts the folder's MAPI table to items whose marker is True. When EntryID &gt; 0, it
    ''' also requires the stored ID to equal EntryID. An EntryID of 0 or less returns every tagged
    ''' item, as DeleteAllAppointments uses.
    ''' </summary>
    Private Function GetUM3Items(ByVal Folder As Redemption.RDOFolder, Optional ByVal EntryID As Integer = 0) As List(Of Redemption.RDOAppointmentItem)

        GetUM3Items = New List(Of Redemption.RDOAppointmentItem)
        Dim EntryID_str As String
        Dim item As Redemption.RDOAppointmentItem
        Dim row As Object
        Dim Props(0) As Object
        ' Any error jumps to Done, which passes the error on to the caller.
        On Error GoTo Done
        Dim Table As Redemption.MAPITable
        Dim Filter As Redemption.TableFilter

        Table = Folder.Items.MAPITable
        Filter = Table.Filter
        ' Starts from an empty restriction before building this call's one.
        Filter.Clear()

        ' filter items
        If EntryID > 0 Then
            Dim resAnd As Redemption.RestrictionAnd
            Dim resProps As Redemption.RestrictionProperty

            resAnd = Filter.SetKind(Redemption.RestrictionKind.RES_AND)

            resProps = resAnd.Add(Redemption.RestrictionKind.RES_PROPERTY)
            resProps.relop = Redemption.PropsRelop.RELOP_EQ
            ' Builds the tag the same way as Add_PropertyBool (named ID OR type), so the
            ' restriction matches the values that were written.
            resProps.ulPropTag = Folder.GetIDsFromNames(Me.CdoPropPublicStrings, Me.UM4_Entry) Or Me.PT_BOOLEAN
            resProps.lpProp = True

            resProps = resAnd.Add(Redemption.RestrictionKind.RES_PROPERTY)
            resProps.relop = Redemption.PropsRelop.RELOP_EQ
            resProps.ulPropTag = Folder.GetIDsFromNames(Me.CdoPropPublicStrings, Me.UM4_EntryID) Or Me.PT_LONG
            resProps.lpProp = EntryID

            Filter.Restrict()
        Else
            Dim resProps As Redemption.RestrictionProperty

            resProps = Filter.SetKind(Redemption.RestrictionKind.RES_PROPERTY)
            resProps.relop = Redemption.PropsRelop.RELOP_EQ
            resProps.ulPropTag = Folder.GetIDsFromNames(Me.CdoPropPublicStrings, Me.UM4_Entry) Or Me.PT_BOOLEAN
            resProps.lpProp = True

            Filter.Restrict()
        End If

        ' Only one column is requested. Its binary value becomes a hex string through
        ' HrArrayToString and serves as the message ID for GetMessageFromID.
        Props(0) = &HFFF0102

        Table.Columns = Props

        ' Rows are read from the first one until GetRow returns Nothing.
        Table.GoToFirst()

        Do
            row = Table.GetRow
            If row Is Nothing Then Exit Do

            EntryID_str = _rUtils.HrArrayToString(row(0))
            ' Errors are suppressed only around the open. If the plain lookup raises, it is
            ' retried with the folder's store ID, and then the jump to Done is restored.
            On Error Resume Next
            Err.Clear()
            item = _rSession.GetMessageFromID(EntryID_str)
            If Err.Number Then item = _rSession.GetMessageFromID(EntryID_str, Folder.StoreID)
            On Error GoTo Done

            If Not item Is Nothing Then
                GetUM3Items.Add(item)
            End If
        Loop

        ' Returning here keeps the Done label reachable only through an error, where the pending
        ' error is rethrown as an exception.
        Return GetUM3Items

Done:
        Throw Err.GetException()
    End Function

    ''' <summary>
    ''' Resolves the named property's ID on the item, ORs in the type code and writes the value
    ''' through Fields. The value persists only once the caller saves the item, as SyncAppointment
    ''' does.
    ''' </summary>
    Private Sub Add_PropertyLong(ByVal Item As Redemption.RDOMail, ByVal GUID As String, ByVal VarType As Long, ByVal ID As String, ByVal Value As Long)

        Dim proptag As Long

        proptag = Item.GetIDsFromNames(GUID, ID)
        proptag = proptag Or VarType

        Item.Fields(proptag) = Value

    End Sub

    Private Sub Add_PropertyBool(ByVal Item As Redemption.RDOMail, ByVal GUID As String, ByVal VarType As Integer, ByVal ID As String, ByVal Value As Boolean)

        Dim proptag As Integer

        proptag = Item.GetIDsFromNames(GUID, ID)
        proptag = proptag Or VarType

        Item.Fields(proptag) = Value

    End Sub

    Private Sub Add_PropertyStr(ByVal Item As Redemption.RDOMail, ByVal GUID As String, ByVal VarType As Integer, ByVal ID As String, ByVal Value As String)

        Dim proptag As Integer

        proptag = Item.GetIDsFromNames(GUID, ID)
        proptag = proptag Or VarType

        Item.Fields(proptag) = Value

    End Sub

    Private Function CheckEmailAddress(ByVal MailAddress As String) As Boolean

        Dim Expression As String = "^[a-zA-Z][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"
        Dim r As Regex = New Regex(Expression)
        Dim m As Match = r.Match(MailAddress)

        If m.Success Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
