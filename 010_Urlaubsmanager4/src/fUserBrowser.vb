' Shows a modal dialog for picking one directory user and returns that user's SID as text through
' SelectedSID. ListUsers queries a domain over LDAP and passes each hit to AddLVItem. AddLVItem
' builds a four-column row, with the SID as sub-item 3, and preselects the row whose SID equals
' m_SelectedSID. Setting SelectedSID before showing the form highlights a matching row that is
' already listed, and later listings preselect it through the same field. OK, a double-click or
' Button2 set DialogResult to OK, and the menu entry sets it to Cancel.
Imports System.DirectoryServices

Public Class fUserBrowser

    ''' <summary>
    ''' Holds the chosen SID. It is read by AddLVItem while rows are built and cleared directly by
    ''' Button2.
    ''' </summary>
    Private m_SelectedSID As String

    Private Declare Auto Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean

    Public Property SelectedSID() As String
        Get
            Return m_SelectedSID
        End Get
        Set(ByVal value As String)
            ' An empty value is ignored, so the property cannot clear the selection. Button2
            ' writes the field instead.
            If value <> String.Empty Then
                m_SelectedSID = value
                ' Only rows already present are searched. If the list is still empty, AddLVItem
                ' selects the matching row when it is added later.
                For i As Integer = 0 To ListView1.Items.Count - 1
                    If ListView1.Items(i).SubItems(3).Text = m_SelectedSID Then
                        ListView1.Items(i).Selected = True
                        ListView1.Items(i).EnsureVisible()
                        ListView1.TopItem = ListView1.Items(i)
                        Exit For
                    End If
                Next
            End If
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If ListView1.SelectedItems.Count > 0 Then
            ' Sub-item 3 is the SID column, because AddLVItem always adds exactly three sub-items
            ' after the name.
            SelectedSID = ListView1.SelectedItems(0).SubItems(3).Text
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

    End Sub
    Public Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Dim hIcon As IntPtr = My.Resources.Resources.user1.GetHicon
        ' GetHicon creates an unmanaged handle that Icon.FromHandle does not own. Cloning gives
        ' the form its own copy, so the handle can be freed with DestroyIcon on NT platforms.
        Me.Icon = CType(System.Drawing.Icon.FromHandle(hIcon).Clone(), System.Drawing.Icon)
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then DestroyIcon(hIcon)

        Me.Cursor = Cursors.WaitCursor

        ' Hands the domain combo box to ADTool before the columns are created; the selected entry
        ' later feeds ListUsers.
        ADTool.GetDomains(cboDomains, Nothing)

        ListView1.Columns.Add("Name", 180, HorizontalAlignment.Left)
        ListView1.Columns.Add("Typ", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("Beschreibung", 150, HorizontalAlignment.Left)
        ListView1.Columns.Add("SID", 150, HorizontalAlignment.Left)

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Also called directly by the search and reload handlers. It does not call ListUsers itself,
    ''' so those handlers follow it with ListUsers when they want rows.
    ''' </summary>
    Private Sub cboDomains_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional ByVal SearchUser As Boolean = False) Handles cboDomains.SelectedIndexChanged
        Me.Cursor = Cursors.WaitCursor

        If cboDomains.SelectedItem Is Nothing Then

            If cboDomains.Text <> String.Empty Then

            End If
        Else
            Dim pos As Integer = InStr(cboDomains.SelectedItem.Domain, ".")

        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ListView1_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ListView1.MouseDoubleClick
        ' HitTest resolves the clicked point to a row; a double-click on empty space yields no
        ' item and changes nothing.
        Dim test As ListViewHitTestInfo = ListView1.HitTest(e.X, e.Y)

        If Not test.Item Is Nothing Then
            Try
                SelectedSID = test.Item.SubItems(3).Text
                ' Setting DialogResult on a modal form closes it.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        ' OK stays disabled after each search until the user selects a row.
        btnOK.Enabled = True
    End Sub


    ''' <summary>
    ''' Returns False only when no domain entry is given. Otherwise it returns True, even when the
    ''' query throws, and the list keeps whatever rows were added before the exception.
    ''' </summary>
    Function ListUsers(ByVal DomainName As ADDomainEntry, ByVal LV As ListView, Optional ByVal SearchUser As Boolean = False) As Boolean
        If DomainName Is Nothing Then
            Return False
        End If
        Dim colSearchResults As SearchResultCollection = Nothing
        Dim sDomain As String = String.Empty
        Dim sUser As String = txtSearchUser.Text

        LV.SuspendLayout()
        LV.BeginUpdate()
        LV.Items.Clear()

        ' Turns the DNS name into a distinguished name, e.g. "corp.example.com" becomes
        ' "DC=corp,DC=example,DC=com".
        Dim sDC() As String = Split(DomainName.Domain, ".")

        Dim ix As Integer
        Dim ixBound As Integer

        ' Join the strings back together and append each domain component
        ixBound = UBound(sDC)
        For ix = 0 To ixBound
            sDomain = sDomain & "DC=" & sDC(ix).ToString()

            ' Append a comma following all but the last domain component
            If ix <> ixBound Then
                sDomain = sDomain & ","
            End If
        Next ix

        Dim myDirEntry As DirectoryEntry = Nothing
        Dim mySearcher As DirectorySearcher = Nothing
        Try
            ' Without a user name the default credentials and server are used; otherwise it binds
            ' to the entry's ServerName with the stored credentials and secure authentication.
            If DomainName.UserName = String.Empty Then
                myDirEntry = New DirectoryEntry("LDAP://" & sDomain)
            Else
                myDirEntry = New DirectoryEntry(String.Format("LDAP://{0}", DomainName.ServerName & "/") & sDomain, DomainName.UserName, DomainName.Password, AuthenticationTypes.Secure)

            End If
            mySearcher = New System.DirectoryServices.DirectorySearcher("(&(objectCategory=Person)(objectClass=user))")

            mySearcher.SearchRoot = myDirEntry
            mySearcher.SearchScope = DirectoryServices.SearchScope.Subtree
            ' A non-zero PageSize makes the search paged, so results beyond the server's size
            ' limit are still returned.
            mySearcher.PageSize = 1000
            ' Add those attributes you want to return (Add more as required)
            mySearcher.PropertiesToLoad.Add("Name")
            mySearcher.PropertiesToLoad.Add("samaccountname")
            mySearcher.PropertiesToLoad.Add("description")
            mySearcher.PropertiesToLoad.Add("objectSid")
            mySearcher.PropertiesToLoad.Add("useraccountcontrol")
            mySearcher.PropertiesToLoad.Add("Mail")
            If SearchUser Then
                ' Escape LDAP filter special characters, wildcards stay usable
                sUser = sUser.Replace("\", "\5c").Replace("(", "\28").Replace(")", "\29").Replace(Chr(0), "\00")
                If Not (sUser.Contains("*")) Then
                    sUser = "*" & sUser & "*"
                End If
                ' Assigning Filter replaces the person/user filter passed to the constructor, so
                ' this search matches any object whose sn, givenName or samaccountname fits.
                mySearcher.Filter = String.Format("(|(sn={0})(givenName={1})(samaccountname={2}))", sUser, sUser, sUser)
                colSearchResults = mySearcher.FindAll()
                If Not colSearchResults Is Nothing Then
                    For Each objResults As SearchResult In colSearchResults
                        AddLVItem(objResults, LV)
                    Next
                End If
            Else
                colSearchResults = mySearcher.FindAll()
                If Not colSearchResults Is Nothing Then
                    For Each objResults As SearchResult In colSearchResults
                        AddLVItem(objResults, LV)
                    Next
                End If
            End If


        Catch ex As Exception

        Finally
            ' Disposes in reverse order of creation, on success and on exception alike.
            If Not colSearchResults Is Nothing Then colSearchResults.Dispose()
            If Not mySearcher Is Nothing Then mySearcher.Dispose()
            If Not myDirEntry Is Nothing Then myDirEntry.Dispose()
        End Try

        ' Sort orders rows by the ListView's own Sorting setting.
        LV.Sort()
        LV.ResumeLayout()
        LV.EndUpdate()
        Return True

    End Function

    ''' <summary>
    ''' Adds one row per result. Every branch adds exactly one description and one SID sub-item, so
    ''' the SID always sits at index 3. The function returns False in every case.
    ''' </summary>
    Private Function AddLVItem(ByVal sr As SearchResult, ByVal LV As ListView) As Boolean
        If Not sr Is Nothing Then

            Dim li As ListViewItem
            Dim resProps As ResultPropertyValueCollection = sr.Properties("Name")

            If resProps.Count > 0 Then
                li = LV.Items.Add(resProps(0).ToString)
            Else
                li = LV.Items.Add("{Unknown}")
            End If
            li.ImageIndex = 0
            li.SubItems.Add("Benutzer")
            resProps = sr.Properties("useraccountcontrol")
            ' Icon 1 marks accounts that ADTool.IsAccountActive reports as inactive for their
            ' useraccountcontrol flags; all others keep icon 0.
            If resProps.Count > 0 AndAlso (Not ADTool.IsAccountActive(CInt(resProps(0)))) Then
                li.ImageIndex = 1
            End If
            resProps = sr.Properties("description")

            If resProps.Count > 0 Then
                li.SubItems.Add(resProps(0).ToString)
            Else
                li.SubItems.Add(String.Empty)
            End If

            Dim resSid As ResultPropertyValueCollection = sr.Properties("objectSid")

            If resSid.Count > 0 Then
                Dim aSID As Object = resSid(0)

                If Not aSID Is Nothing Then
                    ' objectSid arrives as a byte array; SecurityIdentifier converts it to the
                    ' text form compared with m_SelectedSID.
                    Dim ObjSID As New System.Security.Principal.SecurityIdentifier(CType(aSID, Byte()), 0)
                    li.SubItems.Add(ObjSID.ToString)
                    ' Re-selects the previously chosen account whenever a list is rebuilt.
                    If li.SubItems(3).Text = m_SelectedSID Then
                        li.Selected = True
                        LV.TopItem = li
                    End If
                Else
                    li.SubItems.Add(String.Empty)
                End If
            Else
                li.SubItems.Add(String.Empty)
            End If


        End If
        Return False
    End Function

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        ' Reloads the domain list before listing the whole selected domain.
        ADTool.GetDomains(cboDomains, Nothing)
        cboDomains_SelectedIndexChanged(sender, e, False)
        ListUsers(cboDomains.SelectedItem, ListView1)
        btnOK.Enabled = False

    End Sub

    Private Sub btnSearchUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchUser.Click
        ' Empty search text lists the whole domain; otherwise a name filter is applied.
        If Not (txtSearchUser.Text = String.Empty) Then
            cboDomains_SelectedIndexChanged(sender, e, True)
            ListUsers(cboDomains.SelectedItem, ListView1, True)
            btnOK.Enabled = False
        Else
            cboDomains_SelectedIndexChanged(sender, e, True)
            ListUsers(cboDomains.SelectedItem, ListView1, False)
            btnOK.Enabled = False

        End If


    End Sub

    ''' <summary>
    ''' Bound to KeyUp despite its name; Enter behaves like the search button.
    ''' </summary>
    Private Sub txtSearchUser_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchUser.KeyUp
        If e.KeyCode = Keys.Enter Then
            If Not (txtSearchUser.Text = String.Empty) Then
                cboDomains_SelectedIndexChanged(sender, e, True)
                ListUsers(cboDomains.SelectedItem, ListView1, True)
                btnOK.Enabled = False
            Else
                cboDomains_SelectedIndexChanged(sender, e, True)
                ListUsers(cboDomains.SelectedItem, ListView1, False)
                btnOK.Enabled = False

            End If
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' With no domain selected, a new entry is connected, added and selected. Otherwise the
        ' selected entry is reconnected and replaced by the returned one. A Nothing result leaves
        ' the combo unchanged.
        If cboDomains.SelectedItem Is Nothing Then
            Dim myADDomainEntry As ADDomainEntry = ADTool.ConnectAD(New ADDomainEntry)
            If Not myADDomainEntry Is Nothing Then
                ADTool.CurrentDomain = myADDomainEntry
                Dim i As Integer = cboDomains.Items.Add(myADDomainEntry)
                cboDomains.SelectedIndex = i
            End If

        Else
            Dim myADDomainEntry As ADDomainEntry = ADTool.ConnectAD(cboDomains.SelectedItem)
            If Not myADDomainEntry Is Nothing Then
                ADTool.CurrentDomain = myADDomainEntry
                cboDomains.SelectedItem = myADDomainEntry

            End If
        End If
    End Sub

    ''' <summary>
    ''' Cancel closes the dialog without touching m_SelectedSID.
    ''' </summary>
    Private Sub SchließenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SchließenToolStripMenuItem.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub BenutzerNeuLadenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BenutzerNeuLadenToolStripMenuItem.Click
        ' Uses the default SearchUser of False.
        cboDomains_SelectedIndexChanged(sender, e)

    End Sub

    Private Sub fUserBrowser_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Focus on the list lets arrow keys and Enter act on rows at once.
        ListView1.Focus()
    End Sub

    Private Sub fUserBrowser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Returns OK with an empty SID, which lets the caller tell "no user" apart from Cancel.
        m_SelectedSID = String.Empty
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
