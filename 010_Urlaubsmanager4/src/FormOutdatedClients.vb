Imports System.IO
''' <summary>
''' Frame to show a list of outdated clients.
''' </summary>
''' <remarks>
''' -Das entscheidene Assembly muss das View assembly sein, da man nur von dort aus die Versionen kennt. So sind die Versionen in einem anderen Assembly als dem View assembly nicht korrekt.
''' </remarks>
Public Class FormOutdatedClients
    ''' <summary>
    ''' Kept so that the saved text file lists the same clients, in the same order, as the ListView.
    ''' </summary>
    Private outdatedClientList As List(Of OutdatedClient)
    Public Sub New(ByVal listOutdatedClients As List(Of OutdatedClient))
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.outdatedClientList = listOutdatedClients
        'fill ListView wiht outdated clients
        For Each outdatedClient As OutdatedClient In outdatedClientList
            ' Erstellen eines ListView.ListViewItem-Objekts.
            Dim item As New ListViewItem(outdatedClient.UserName)
            ' Sub-items must follow the column order user, version, IP, host name, last log-in,
            ' because btnSaveList reads the headers by index 0 to 4.
            item.SubItems.Add(outdatedClient.ClientVersion.ToString)
            item.SubItems.Add(outdatedClient.HostIP)
            item.SubItems.Add(outdatedClient.HostName)
            Dim lastLogIn As String = String.Empty
            ' Comparing with Nothing tests for the type's default value, which leaves the cell
            ' empty.
            If Not outdatedClient.LastLogIn = Nothing Then
                lastLogIn = outdatedClient.LastLogIn.ToString
            End If
            item.SubItems.Add(lastLogIn)
            ' Hinzufügen ListView.ListViewItem-Objekt zur ListView.
            Me.lvOutdatedClients.Items.Add(item)
        Next
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub btnSaveList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveList.Click
        Dim dlg As New SaveFileDialog
        dlg.Filter = "Text|*.txt"
        dlg.DefaultExt = "txt"
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' File.CreateText replaces an existing file, and Using closes it even if a write
            ' fails.
            Using writer As StreamWriter = File.CreateText(dlg.FileName)
                writer.WriteLine(lblHeader.Text)
                writer.WriteLine("")
                For Each outdatedClient As OutdatedClient In outdatedClientList
                    Dim lastLogIn As String = String.Empty
                    If Not outdatedClient.LastLogIn = Nothing Then
                        lastLogIn = outdatedClient.LastLogIn.ToString
                    End If
                    writer.WriteLine("")
                    ' The header texts serve as labels, so the file follows the form's language.
                    writer.WriteLine(lvOutdatedClients.Columns.Item(0).Text + ": " + outdatedClient.UserName + vbNewLine + _
                                     lvOutdatedClients.Columns.Item(1).Text + ": " + outdatedClient.ClientVersion.ToString + vbNewLine + _
                                     lvOutdatedClients.Columns.Item(2).Text + ": " + outdatedClient.HostIP + vbNewLine + _
                                     lvOutdatedClients.Columns.Item(3).Text + ": " + outdatedClient.HostName + vbNewLine + _
                                     lvOutdatedClients.Columns.Item(4).Text + ": " + lastLogIn + vbNewLine)
                Next
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Runs on every close, so each closing sets the value again, and unchecked turns the list back
    ''' on.
    ''' </summary>
    Private Sub FormOutdatedClients_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.cbDontShowAgain.Checked Then
            My.Settings.UM4_ShowOutdatedClients = False
        Else
            My.Settings.UM4_ShowOutdatedClients = True
        End If

    End Sub
End Class
