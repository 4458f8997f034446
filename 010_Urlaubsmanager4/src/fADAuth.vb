''' <summary>
''' Credentials dialog used by ConnectAD. The constructor prefills it from CurrentDomain. The server
''' combo box is filled from NetworkBrowser on its first drop-down. OK copies the user name and
''' password into the module fields CurrentDomainUserName and CurrentDomainPassword. ConnectAD
''' overwrites the prefilled fields after construction, so its values are the ones shown.
''' </summary>
Public Class fADAuth

    Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean

    Private Sub fADAuth_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub ComboBox1_DropDown(sender As Object, e As EventArgs) Handles ComboBox1.DropDown
        ' Prüfen auf Items
        If ComboBox1.Items.Count = 0 Then
            Me.Cursor = Cursors.WaitCursor
            Dim Server As ArrayList = NetworkBrowser.GetNetworkComputers(True)
            ' Es gibt noch nix Aufzählen
            For I = 0 To Server.Count - 1
                ComboBox1.Items.Add(Server(I))
            Next
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        CurrentDomainUserName = TextBox1.Text
        CurrentDomainPassword = TextBox2.Text
    End Sub


    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Using bmpIcon As System.Drawing.Bitmap = My.Resources.Options
            ' GetHicon creates an unmanaged handle; the icon is cloned so Me.Icon stays valid
            ' after DestroyIcon frees that handle.
            Dim hIcon As IntPtr = bmpIcon.GetHicon
            Using tmpIcon As System.Drawing.Icon = System.Drawing.Icon.FromHandle(hIcon)
                Me.Icon = CType(tmpIcon.Clone, System.Drawing.Icon)
            End Using
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then DestroyIcon(hIcon)
        End Using
        If CurrentDomain IsNot Nothing Then
            ComboBox1.Text = CurrentDomain.ServerName
            TextBox1.Text = CurrentDomain.UserName
            TextBox2.Text = CurrentDomain.Password
        End If
    End Sub

End Class
