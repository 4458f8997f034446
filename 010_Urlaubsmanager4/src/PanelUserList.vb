Imports EvroLor.UserManagement
Imports EvroLor.Utils

''' <summary>
''' This panel shows Users sorted by ID and reports selection, editing, deletion, dragging and
''' right-clicks as events.
''' </summary>
Public Class PanelUserList

    ''' <summary>
    ''' Das Bild dass angezeigt wird, wenn es ein männlicher Nutzer ist.
    ''' </summary>
    ''' <remarks></remarks>
    Private Const MALE_USER As Integer = 0

    ''' <summary>
    ''' Das Bild dass angezeigt wird, wenn es eine weibliche Nutzerin ist.
    ''' </summary>
    ''' <remarks></remarks>
    Private Const FEMALE_USER As Integer = 1

    ''' <summary>
    ''' Das Bild dass angezeigt wird, wenn es ein männlicher Nutzer ist, der
    ''' passiv ist (bei dem bedeutet das, seinen Account ausgeschaltet bzw. 
    ''' stillgelegt hat);
    ''' </summary>
    ''' <remarks></remarks>
    Private Const MALE_USER_PASSIVE As Integer = 2

    ''' <summary>
    ''' Das Bild dass angezeigt wird, wenn es eine weibliche Nutzerin ist, die
    ''' passiv ist (bei dem bedeutet das, ihren Account ausgeschaltet bzw. 
    ''' stillgelegt hat);
    ''' </summary>
    ''' <remarks></remarks>
    Private Const FEMALE_USER_PASSIVE As Integer = 3

    ''' <summary>
    ''' Das Bild dass angezeigt wird, wenn es ein Alias-Nutzer ist.
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ALIAS_USER As Integer = 4

    ''' <summary>
    ''' Wird ausgelöst, wenn ein element aus der Liste ausgewählt wird
    ''' </summary>
    ''' <remarks></remarks>
    Public Event SelectedUserChanged()


    ''' <summary>
    ''' Raised on the Delete key without naming a user.
    ''' </summary>
    Public Event UserDeleted()

    ''' <summary>
    ''' Wird ausgelöst, wenn man den Bearbeitungsdialog aufrufen soll.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Event UserEditRequested(e As AbsenceUser)


    ''' <summary>
    ''' Raised on a right-click over an entry, with that entry's user.
    ''' </summary>
    Public Event MouseRightClick(u As AbsenceUser)

    ''' <summary>
    ''' Sammlung aller Users, die angezeigt werden sollen
    ''' </summary>
    ''' <remarks></remarks>
    Private _users As RangedObservableCollection(Of AbsenceUser) = New RangedObservableCollection(Of AbsenceUser)()

    ''' <summary>
    ''' Erzeugt ein neues Benutzerlisten-Panel
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        Me.InitializeComponent()
        ' Every change to Users rebuilds the whole list through FillList.
        AddHandler Me._users.CollectionChanged, AddressOf Changed
        Me.FillList()
    End Sub

    Private Sub Changed(sender As Object, e As System.Collections.Specialized.NotifyCollectionChangedEventArgs)
        ' Rebuilding clears all items and with them the current selection.
        Me.FillList()
    End Sub

    ''' <summary>
    ''' Färbt alle Einträge abwechselnd ein, um das Kopieren einzelner Zeilen zu
    ''' erleichtern
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Colorize()
        ' Im Einfärben-Zustand?
        Dim useColor As Boolean = False

        ' Alle Items durchlaufen
        For Each item As ListViewItem In lstvUserList.Items

            ' Ausfüllfarbe einstellen
            If useColor Then item.BackColor = Color.FromArgb(255, 255, 192) _
                Else item.BackColor = Color.White

            ' Each subitem is given the row color as well, so the shading covers every column.
            For p As Integer = 0 To item.SubItems.Count - 1
                item.SubItems(p).BackColor = item.BackColor
            Next

            ' Status ändern
            useColor = Not useColor
        Next
    End Sub

    ''' <summary>
    ''' Füllt die Liste passend mit allen Usern
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillList()
        ' Listen leeren
        lstvUserList.Items.Clear()
        Dim sStoredClientVersion = String.Empty
        Dim MaximumClientVersion As Version = Nothing

        ' Alle Users durchlaufen.
        For Each absUser In _users.OrderBy(Function(usr) usr.ID)

            ' ListItem erstellen
            Dim liUser As ListViewItem = New ListViewItem(absUser.ID.ToString.PadLeft(8, "0"c))


            ' Subitems hinzufügen
            liUser.SubItems.Add(absUser.FirstName)
            liUser.SubItems.Add(absUser.SurName)
            liUser.SubItems.Add(absUser.PersonalNumber)
            liUser.SubItems.Add(absUser.OrgUnit.Name)
            liUser.SubItems.Add(absUser.Email)
            Dim StoredClientVersion = String.Empty
            Dim StoredLastLogIn = String.Empty
            Dim StoredIPAddress = String.Empty
            Dim StoredHostName = String.Empty
            Dim TMPversion As Version = Nothing

            ' Inactive users still get four empty subitems, so every row has ten columns and index
            ' 6 always exists.
            If absUser.IsActive Then
                ' The maximum version is read only once per fill, and only if at least one active
                ' user exists. It is then reused for every later user.
                If String.IsNullOrEmpty(sStoredClientVersion) Then
                    sStoredClientVersion = Program.UM4.GetGlobalParameter("MAX_CLIENT_VERSION")
                    ' If the global parameter is empty, the running assembly's version becomes the
                    ' maximum. New Version throws on text that is not in a form like 4.1.0.0.
                    If String.IsNullOrEmpty(sStoredClientVersion) Then sStoredClientVersion = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString
                    MaximumClientVersion = New Version(sStoredClientVersion)
                End If

                StoredClientVersion = Program.UM4.GetUserSettings(absUser.ID, "UM4_ClientVersion")
                If Not String.IsNullOrEmpty(StoredClientVersion) Then TMPversion = New Version(StoredClientVersion)

                Dim TMPDate As Date
                Dim TMP As String = Program.UM4.GetUserSettings(absUser.ID, "UM4_LastLogIn")
                ' A login value that cannot be parsed leaves the column empty. A parsed value is
                ' shown in the current culture's format.
                If Date.TryParse(TMP, TMPDate) Then StoredLastLogIn = TMPDate.ToString

                StoredIPAddress = Program.UM4.GetUserSettings(absUser.ID, "UM4_IPAddress")
                StoredHostName = Program.UM4.GetUserSettings(absUser.ID, "UM4_HostName")
            End If

            liUser.SubItems.Add(StoredClientVersion)
            liUser.SubItems.Add(StoredLastLogIn)
            liUser.SubItems.Add(StoredIPAddress)
            liUser.SubItems.Add(StoredHostName)
            ' Subitem 6 is the client version column. Only an active user whose stored version is
            ' lower than the maximum turns red; inactive users and users with no stored version
            ' keep TMPversion as Nothing.
            If Not TMPversion = Nothing AndAlso TMPversion < MaximumClientVersion Then liUser.SubItems(6).ForeColor = Color.Red
            ' Benutzer hinzufügen
            liUser.Tag = absUser
            ' The image indices follow the order of imglUserList: 0 male, 1 female, 2 and 3 their
            ' passive forms, 4 alias.
            Select Case absUser.Gender
                Case Gender.Female
                    If absUser.IsActive Then liUser.ImageIndex = 1 Else liUser.ImageIndex = 3
                Case Else
                    If absUser.IsActive Then liUser.ImageIndex = 0 Else liUser.ImageIndex = 2
            End Select
            ' The alias icon replaces any gender or active icon chosen above.
            If absUser.UserType = UnitUserType.UAlias Then liUser.ImageIndex = 4
            lstvUserList.Items.Add(liUser)
        Next

        ' Listenzebra.
        Colorize()
    End Sub

#Region "Eventhandler"

    ''' <summary>
    ''' Behandelt den Doppelklick in die Liste
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstvUserList_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstvUserList.MouseDoubleClick
        ' Only the first selected user is passed on. A double-click with no selection does
        ' nothing.
        If lstvUserList.SelectedItems.Count > 0 Then

            RaiseEvent UserEditRequested(CType(lstvUserList.SelectedItems(0).Tag, AbsenceUser))
        End If
    End Sub

    Private Sub lstvUserList_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles lstvUserList.PreviewKeyDown
        ' No user is passed; listeners read SelectedItems themselves.
        If e.KeyCode = Keys.Delete Then RaiseEvent UserDeleted()
    End Sub

    Private Sub lstvUserList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstvUserList.SelectedIndexChanged
        RaiseEvent SelectedUserChanged()
    End Sub

    Private Sub lstvUserList_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles lstvUserList.ItemDrag
        Dim liste As New List(Of AbsenceUser)
        For Each liItem As ListViewItem In lstvUserList.SelectedItems
            If TypeOf (liItem.Tag) Is AbsenceUser Then liste.Add(DirectCast(liItem.Tag, AbsenceUser))
        Next
        ' The drag data is a List(Of AbsenceUser) of the selected users. Nothing is dragged if no
        ' selected item holds one.
        If liste.Count > 0 Then Me.DoDragDrop(liste, DragDropEffects.Move)
    End Sub

    Private Sub lstvUserList_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstvUserList.ColumnClick
        ' Sortierungsart wechseln:

        ' Sortierart verändern:
        Select Case lstvUserList.Sorting
            ' The sort order toggles no matter which column was clicked. The first click on an
            ' unsorted list sorts ascending.
            Case System.Windows.Forms.SortOrder.None
                lstvUserList.Sorting = System.Windows.Forms.SortOrder.Ascending
            Case System.Windows.Forms.SortOrder.Ascending
                lstvUserList.Sorting = System.Windows.Forms.SortOrder.Descending
            Case System.Windows.Forms.SortOrder.Descending
                lstvUserList.Sorting = System.Windows.Forms.SortOrder.Ascending
        End Select

        ' Sortierung setzen:
        lstvUserList.ListViewItemSorter = New ListViewItemComparer(e.Column, lstvUserList.Sorting)

        'Abwechselnden Hintergrund
        Me.Colorize()
    End Sub

    Private Sub lstvUserList_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lstvUserList.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim currentItem = Me.lstvUserList.HitTest(e.Location).Item
            ' This passes the user under the cursor, which may differ from the selection.
            If currentItem IsNot Nothing Then RaiseEvent MouseRightClick(DirectCast(currentItem.Tag, AbsenceUser))
        End If
    End Sub

#End Region

#Region "Nutzermanagement"

    ''' <summary>
    ''' Wird aufgerufen, wenn ein neuer Benutzer gespeichert wurde.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub UserSaved(e As AbsenceUser)
        ' Einzelbenutzer?
        Dim liItem As New ListViewItem()
        ' The item text is subitem 0, so five more are added to make indices 0 to 5 valid below.
        With liItem
            .SubItems.Add(New ListViewItem.ListViewSubItem())
            .SubItems.Add(New ListViewItem.ListViewSubItem())
            .SubItems.Add(New ListViewItem.ListViewSubItem())
            .SubItems.Add(New ListViewItem.ListViewSubItem())
            .SubItems.Add(New ListViewItem.ListViewSubItem())
        End With
        ' When the selected row holds the same user, that row is overwritten in place instead of
        ' the new item being used.
        If lstvUserList.SelectedItems.Count > 0 AndAlso TryCast(lstvUserList.SelectedItems(0).Tag, AbsenceUser) IsNot Nothing _
            AndAlso DirectCast(lstvUserList.SelectedItems(0).Tag, AbsenceUser).ID = e.ID Then
            liItem = lstvUserList.SelectedItems(0)
        End If

        ' Items setzen
        liItem.Tag = e
        With liItem
            .SubItems(0).Text = e.ID.ToString.PadLeft(8, "0"c)
            .SubItems(1).Text = e.FirstName
            .SubItems(2).Text = e.SurName
            .SubItems(3).Text = e.PersonalNumber
            .SubItems(4).Text = e.OrgUnit.Name
            .SubItems(5).Text = e.Email
            Select Case e.Gender
                Case Gender.Female
                    If e.IsActive Then .ImageIndex = 1 Else .ImageIndex = 3
                Case Else
                    If e.IsActive Then .ImageIndex = 0 Else .ImageIndex = 2
            End Select
            If e.UserType = UnitUserType.UAlias Then .ImageIndex = ALIAS_USER
            For Each usr As ListViewItem In lstvUserList.Items
                Dim p As AbsenceUser = CType(usr.Tag, AbsenceUser)
            Next
        End With

        ' Wenn es sich um einen neuen Benutzer gehandelt hat, diesen nun zur Liste hinzufügen.
        If liItem.ListView Is Nothing Then
            ' The item is added only when it is not yet in the list; otherwise the selected row was
            ' already updated.
            lstvUserList.Items.Add(liItem)
        End If
    End Sub

    ''' <summary>
    ''' Entfernt einen Benutzer aus der Liste
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub RemoveUser(e As User)
        ' Item finden

        Dim currentItem As ListViewItem = Nothing
        For Each usr As ListViewItem In lstvUserList.Items
            Dim p As User = TryCast(usr.Tag, User)
            ' Only a User tag with the same ID and UserType Active is matched.
            If Not p Is Nothing AndAlso p.ID = e.ID AndAlso p.UserType = UnitUserType.Normal Then
                currentItem = usr
                Exit For
            End If
        Next

        ' Item entfernen
        lstvUserList.Items.Remove(currentItem)
    End Sub

#End Region

#Region "Eigenschaften"

    ''' <summary>
    ''' Gibt die Benutzern zurück, die momentan angezeigt werden.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Users As RangedObservableCollection(Of AbsenceUser)
        Get
            ' This returns the live collection, so changes made through it refill the list.
            Return _users
        End Get
    End Property

    ''' <summary>
    ''' Gibt die ausgewählten Items der Liste zurück
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property SelectedItems() As ListView.SelectedListViewItemCollection
        Get
            ' This is the inner list's live selection, so it changes as the user clicks.
            Return lstvUserList.SelectedItems
        End Get
    End Property

#End Region


End Class
