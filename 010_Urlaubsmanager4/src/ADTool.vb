' Wraps Active Directory and WinNT directory queries for WinForms controls. Domain computers fill
' a ListView or ComboBox, and forest domains fill a ComboBox of ADDomainEntry items. A credentials
' dialog result is turned into a connected entry by reading the server's rootDSE. The module
' fields CurrentDomain and CurrentDomainUserName/Password hold the chosen domain and credentials:
' GetDomains reselects or appends CurrentDomain, and fADAuth reads and writes these fields. The
' listing functions swallow exceptions and show failure only by returning False, keeping any items
' added before the error.
Imports System.DirectoryServices

Module ADTool


    ''' <summary>
    ''' Bit flags of the userAccountControl attribute; UF_LOCKOUT and UF_ACCOUNT_LOCKOUT share the
    ''' value 16, so one flag has two names.
    ''' </summary>
    Public Enum ADAccountOptions
        UF_TEMP_DUPLICATE_ACCOUNT = 256
        UF_NORMAL_ACCOUNT = 512
        UF_INTERDOMAIN_TRUST_ACCOUNT = 2048
        UF_WORKSTATION_TRUST_ACCOUNT = 4096
        UF_SERVER_TRUST_ACCOUNT = 8192
        UF_DONT_EXPIRE_PASSWD = 65536
        UF_SCRIPT = 1
        UF_ACCOUNTDISABLE = 2
        UF_HOMEDIR_REQUIRED = 8
        UF_LOCKOUT = 16
        UF_PASSWD_NOTREQD = 32
        UF_PASSWD_CANT_CHANGE = 64
        UF_ACCOUNT_LOCKOUT = 16
        UF_ENCRYPTED_TEXT_PASSWORD_ALLOWED = 128
    End Enum

    ''' <summary>
    ''' LOGIN_OK is 0 and the next two members take 1 and 2 implicitly.
    ''' </summary>
    Public Enum LoginResult
        LOGIN_OK = 0
        LOGIN_USER_DOESNT_EXIST
        LOGIN_USER_ACCOUNT_INACTIVE
    End Enum
    ''' <summary>
    ''' Stays Nothing until assigned; GetDomains and the fADAuth constructor read it only after a
    ''' null check.
    ''' </summary>
    Friend CurrentDomain As ADDomainEntry = Nothing
    Friend CurrentDomainServerName As String
    Friend CurrentDomainUserName As String
    Friend CurrentDomainPassword As String

    ' Checks if the AD account is active
    Public Function IsAccountActive(ByVal userAccountControl As Integer) As Boolean

        Dim ADS_UF_ACCOUNTDISABLE As Integer = Convert.ToInt32(2)

        ' Masks the disable bit (value 2): 514 = 512 + 2 gives 2 > 0, so the account is inactive,
        ' while 512 gives 0, so it is active.
        If (userAccountControl And ADS_UF_ACCOUNTDISABLE) > 0 Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Listet alle Computer der Domain in ein Listview Element
    ''' </summary>
    ''' <param name="DomainName">Name der domain z.B. COMPANY</param>
    ''' <param name="LV">Listview Element zum hinzufügen der Computer</param>
    ''' <returns>True, wenn Computer geöltet wurden.</returns>
    ''' <remarks></remarks>
    Public Function ListComputers(ByVal DomainName As String, ByVal LV As ListView) As Boolean

        Dim ret As Boolean
        ' Suspending layout and updates avoids a redraw per added item; the matching resume calls
        ' after the Try still run on error because the Catch swallows it.
        LV.SuspendLayout()
        LV.BeginUpdate()
        Try
            LV.Items.Clear()
            ' The WinNT provider binds to the domain by its flat name, and its children include
            ' users and groups as well as computers, hence the class check below.
            Using Dom As New System.DirectoryServices.DirectoryEntry(String.Format("WinNT://{0}", DomainName))
            Dim EList As System.DirectoryServices.DirectoryEntries = Dom.Children

            For Each Entry As System.DirectoryServices.DirectoryEntry In EList
                ' Disposes each child right after reading its name, so directory handles do not
                ' pile up during enumeration.
                Using Entry
                Select Case Entry.SchemaClassName
                    ' Nur Computer anzeigen
                    Case "Computer"
                        LV.Items.Add(Entry.Name)
                End Select
                End Using
            Next

            Dom.Close()
            End Using
            ' Set only when the whole enumeration finished; on an exception ret stays False and
            ' the list may be partly filled.
            ret = True
        Catch ex As Exception

        End Try
        LV.ResumeLayout()
        LV.EndUpdate()
        Return ret
    End Function

    ''' <summary>
    ''' Diese Funktion liefert aus es wird nach Domain enumeriert
    ''' </summary>
    ''' <param name="cbo">Combobox</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetDomains(ByVal cbo As ComboBox, Optional ByVal ServerName As String = Nothing) As Boolean

        Dim ret As Boolean
        Dim RetList As New List(Of String)

        Try
            ' The combo box needs a parent control, because the cursor is also reset on the parent
            ' outside the Try.
            cbo.Parent.Cursor = Cursors.WaitCursor
            cbo.Items.Clear()

            Dim item As ADDomainEntry
            ' The forest comes from the running machine's context; ServerName is only copied into
            ' each item and plays no part in the lookup.
            Using CurForest As System.DirectoryServices.ActiveDirectory.Forest = System.DirectoryServices.ActiveDirectory.Forest.GetCurrentForest()
            Dim Domains As System.DirectoryServices.ActiveDirectory.DomainCollection = CurForest.Domains
            For Each Entry As System.DirectoryServices.ActiveDirectory.Domain In Domains
                Using Entry


                ' Each domain becomes an entry without rootDSE data; ToString returns Domain, so
                ' the combo box shows the domain name.
                item = New ADDomainEntry
                item.ServerName = ServerName
                item.IsrootDSE = False
                item.Domain = Entry.Name
                cbo.Items.Add(item)
                End Using
            Next
            End Using
            ret = True
        Catch ex As Exception

        End Try
        ' The first item is the default selection, overridden below when CurrentDomain matches an
        ' item.
        If cbo.Items.Count > 0 Then
            cbo.SelectedIndex = 0
        End If
        If CurrentDomain IsNot Nothing Then
            If Not CurrentDomain.Domain = String.Empty Then
                ' Alle Items suchen und schauen ob Domain schon vorhanden ist
                Dim Found As Boolean = False
                For I = 0 To cbo.Items.Count - 1
                    ' The cast holds because this method adds only ADDomainEntry items.
                    If CType(cbo.Items(I), ADDomainEntry).Domain = CurrentDomain.Domain Then
                        cbo.SelectedIndex = I
                        Found = True
                        Exit For
                    End If
                Next
                If Not Found Then
                    ' Item hinzufügen
                    Dim Idx As Integer = cbo.Items.Add(CurrentDomain)
                    cbo.SelectedIndex = Idx
                End If
            End If
        End If
        cbo.Parent.Cursor = Cursors.Default
        Return ret
    End Function
    ''' <summary>
    ''' Windows UserBrowser anzeigen
    ''' OBSOLETE
    ''' </summary>
    ''' <param name="MultiSelect">Auswahl von mehreren Usern zulassen oder nicht?</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ADGetUser(ByVal MultiSelect As Boolean, Optional ByVal SelectedSID As String = Nothing) As List(Of String)
        Dim RetList As New List(Of String)
        ' Shows the browser modally; with MultiSelect the SIDs come from the fourth column of each
        ' selected row, otherwise from SelectedSID; a non-OK result returns an empty list.
        Using FUB As New fUserBrowser
        FUB.ListView1.MultiSelect = MultiSelect
        ' Bereits markierte Einträge setzen
        FUB.SelectedSID = SelectedSID
        FUB.ShowDialog()
        If FUB.DialogResult = DialogResult.OK Then
            If MultiSelect Then
                For I = 0 To FUB.ListView1.Items.Count - 1
                    If FUB.ListView1.Items(I).Selected Then
                        RetList.Add(FUB.ListView1.Items(I).SubItems(3).Text)
                    End If
                Next
            Else
                RetList.Add(FUB.SelectedSID)
            End If
        End If
        FUB.Close()
        End Using
        Return RetList
    End Function

    ''' <summary>
    ''' Gibt den Eintrag zurück wenn die Verbindung mit Server und Benutzer klappt PW spielt wohl keine Rolle
    ''' </summary>
    ''' <param name="Item"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConnectAD(ByVal Item As ADDomainEntry) As ADDomainEntry
        ' The dialog is prefilled from Item; on OK the typed server's rootDSE is read, and on
        ' cancel or failure Nothing is returned.
        Dim F As New fADAuth
        Dim Ret As ADDomainEntry = Nothing
        F.ComboBox1.Text = Item.ServerName
        F.TextBox1.Text = Item.UserName
        F.TextBox2.Text = Item.Password
        F.ShowDialog()
        If F.DialogResult = DialogResult.OK Then
            Dim D As String = String.Empty
            Dim L As String = String.Empty
            Dim DServer As DirectoryServices.DirectoryEntry = Nothing
            Try
                DServer = New DirectoryServices.DirectoryEntry(String.Format("LDAP://{0}rootDSE", F.ComboBox1.Text + "/"))
                Dim Dns As String = DServer.Properties("dnshostname")(0)
                Dim Ldap As String = DServer.Properties("ldapservicename")(0)
                Dim Dnc As String = DServer.Properties("defaultNamingContext")(0)
                ' Ret is the same object as Item, so the caller's entry changes in place; the
                ' three property reads come first, so a failed read leaves Item untouched and Ret
                ' Nothing.
                Ret = Item
                Ret.DNSHostName = Dns
                Ret.LDAPServiceName = Ldap
                Ret.DefaultNamingContext = Dnc
                Ret.ServerName = F.ComboBox1.Text
                Ret.IsrootDSE = True
                Ret.UserName = F.TextBox1.Text
                Ret.Password = F.TextBox2.Text
                ' ldapServiceName has the form domain:host$@REALM, so the part before the first
                ' colon is the DNS domain name.
                Ret.Domain = Split(Ldap, ":")(0)

            Catch ex As Exception

            Finally
                ' Disposes the rootDSE binding whether the reads succeeded or threw.
                If DServer IsNot Nothing Then DServer.Dispose()
            End Try
        Else
            Ret = Nothing
        End If
        F.Dispose()
        Return Ret
    End Function

    ''' <summary>
    ''' Listet alle Server der Domain in ein Combobox Element
    ''' </summary>
    ''' <param name="cbo">Combobox zum hinzufügen der Server</param>
    ''' <returns>True, wenn Server geöltet wurden.</returns>
    ''' <remarks></remarks>
    Public Function ListServersCB(ByVal cbo As ComboBox) As Boolean

        Dim ret As Boolean
        cbo.SuspendLayout()
        cbo.BeginUpdate()
        Try
            cbo.Items.Clear()
            ' Uses the logged-on user's domain; SchemaFilter restricts the children to computer
            ' objects, and the Select Case check below still applies.
            Using Dom As New System.DirectoryServices.DirectoryEntry(String.Format("WinNT://{0}", GetDefaultDomain()))
            Dom.Children.SchemaFilter.Add("computer")
            Dim EList As System.DirectoryServices.DirectoryEntries = Dom.Children

            For Each Entry As System.DirectoryServices.DirectoryEntry In EList
                Using Entry
                Select Case Entry.SchemaClassName
                    ' Nur Computer anzeigen
                    Case "Computer"
                        cbo.Items.Add(Entry.Name)
                End Select
                End Using
            Next

            Dom.Close()
            End Using
            ret = True
        Catch ex As Exception

        End Try
        cbo.ResumeLayout()
        cbo.EndUpdate()
        Return ret
    End Function

    ''' <summary>
    ''' Gibt die  Default Domain zurück
    ''' </summary>
    ''' <returns>Den Domain Namen als string</returns>
    ''' <remarks></remarks>
    Private Function GetDefaultDomain() As String
        ' The domain of the user running the process.
        Return System.Windows.Forms.SystemInformation.UserDomainName
    End Function

End Module

''' <summary>
''' Data holder for a domain choice; IsrootDSE is True only for entries filled by ConnectAD from a
''' rootDSE read.
''' </summary>
Public Class ADDomainEntry
    Public IsrootDSE As Boolean
    Public ServerName As String
    Public Domain As String
    Public DNSHostName As String
    Public LDAPServiceName As String
    Public DefaultNamingContext As String
    Public UserName As String
    Public Password As String

    Public Overrides Function ToString() As String
        Return Domain
    End Function

End Class
