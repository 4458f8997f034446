Imports System.Net
Imports System.IO

Public Class FormUpdateControlNew

    ''' <summary>
    ''' Declared Auto, so the runtime picks the Unicode or ANSI export of user32; AddShieldIcon uses
    ''' it to load a system icon at a chosen pixel size.
    ''' </summary>
    Public Declare Auto Function LoadImage Lib "user32" (hinst As IntPtr, lpszName As String, uType As UInteger, _
                                     cxDesired As Integer, cyDesired As Integer, fuLoad As UInteger) As IntPtr

    ''' <summary>
    ''' Frees the handle returned by LoadImage; AddShieldIcon calls it only after the icon has been
    ''' drawn into its own bitmap, so the button image does not depend on the handle.
    ''' </summary>
    Private Declare Auto Function DestroyIcon Lib "user32" (hIcon As IntPtr) As Boolean

    ''' <summary>
    ''' Base address for both the update.txt check in Load and the Updater.exe download, and also
    ''' handed to the updater as one of its arguments.
    ''' </summary>
    Dim updatePath As String = "http://updates.example/updates/um4/1.0"
    Dim updateFilename As String = "/update.txt"
    ''' <summary>
    ''' Used only inside the argument string passed to the downloaded updater.
    ''' </summary>
    Dim Key As String = "YOUR_UPDATE_KEY"
    ''' <summary>
    ''' Read only while the form loads, so ShowRestartWarning must be set before the form is shown
    ''' to have any effect.
    ''' </summary>
    Private _showRestartWarning As Boolean = True

    Property ShowRestartWarning() As Boolean
        Get
            Return _showRestartWarning
        End Get
        Set(ByVal value As Boolean)
            _showRestartWarning = value
        End Set
    End Property

    'LAD
    Private Sub FormUpdateControl_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        AddShieldIcon(btnUpdate)
        Dim UpdateServer As String = updatePath & updateFilename
        ' The cursor and progress indicator are reset in Finally, which also runs for the Return
        ' statements in the Catch blocks.
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            Dim tmp As String
            Using webClient As New WebClient()
                lblStatus.Text = My.Resources.MSG_SearchingForUpdate
                Using reader As New StreamReader(webClient.OpenRead(UpdateServer))
                    tmp = reader.ReadToEnd
                End Using
            End Using
            If tmp <> String.Empty Then
                Dim tmp1() As String
                ' Splitting on CR alone leaves a leading LF on later lines of a CRLF file;
                ' GetValue strips it, e.g. the piece LF & "X:1.2.0" yields "1.2.0" for index 1.
                ' Only the part after the colon on the second line is read.
                tmp1 = Split(tmp, vbCr)
                If GetValue(0, tmp1(0), ":") = "PRODUCT" And GetValue(1, tmp1(0), ":") = "URLAUBSMANAGER4" Then
                    Dim remoteVersion As New Version(GetValue(1, tmp1(1), ":"))
                    ' Holding Ctrl while the form opens offers the update even when the remote
                    ' version is not newer.
                    Dim ctrlKey As Boolean = My.Computer.Keyboard.CtrlKeyDown
                    ' Version compares each component as a number, so 1.10 counts as newer than
                    ' 1.9, unlike a string comparison.
                    If remoteVersion > New Version(Application.ProductVersion) Or ctrlKey Then
                        If GetValue(0, tmp1(2), ":") = "INFORMATION" Then
                            lblNotes.Text = GetValue(1, tmp1(2), ":")
                            If _showRestartWarning Then
                                lblNotes.Text += vbNewLine + My.Resources.MSG_UpdateRequiresRestart
                            End If
                        Else
                            If _showRestartWarning Then
                                lblNotes.Text = My.Resources.MSG_UpdateRequiresRestart
                            Else
                                lblNotes.Text = ""
                            End If
                        End If
                        lblStatus.Text = My.Resources.MSG_UpdateNewVersion
                        ' Clearing first keeps a single link covering the whole text; its LinkData
                        ' is the URL opened by lnkRecentChanges_LinkClicked.
                        lnkRecentChanges.Links.Clear()
                        lnkRecentChanges.Links.Add(0, lnkRecentChanges.Text.Length, _
                                                    "http://updates.example/Download/UrlaubsManager4/UM4changelog.txt")
                        lnkRecentChanges.Visible = True
                        ' The update button is enabled only on this path, after a newer version
                        ' (or Ctrl) was detected.
                        btnUpdate.Enabled = True
                    Else
                        lblStatus.Text = My.Resources.MSG_UpdateNoNewVersion
                    End If
                Else
                    lblStatus.Text = My.Resources.MSG_UpdateFail & vbNewLine & My.Resources.MSG_UpdateFileInvalid
                End If
            Else
                lblStatus.Text = My.Resources.MSG_UpdateFail & vbNewLine & My.Resources.MSG_UpdateFileInvalid
            End If
        Catch ex As WebException
            lblStatus.Text = My.Resources.MSG_UpdateSearchFail
            Return
        Catch ex As Exception
            lblStatus.Text = My.Resources.MSG_UpdateFail & vbNewLine & ex.Message
            Return
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
            pbLoading.Hide()
        End Try
    End Sub

    'HLP
    Private Function GetValue(ByVal Index As Short, ByVal Line As String, Optional ByVal Separator As String = ":") As String
        Dim returnValue As String = String.Empty
        Line = Replace(Line, vbCr, String.Empty)
        Line = Replace(Line, vbLf, String.Empty)
        Try
            returnValue = Split(Line, Separator)(Index)
        Catch ex As Exception
        End Try
        Return returnValue
    End Function

    'btn close
    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    'btb update
    Private Sub btnUpdate_Click(sender As System.Object, e As System.EventArgs) Handles btnUpdate.Click
        lblStatus.Text = My.Resources.MSG_UpdatingUpdater
        pbLoading.Show()
        Dim webClient As New WebClient()
        ' The updater receives the running executable path, updatePath, Key and the current
        ' command line, joined by "|".
        Dim randomString As String = Application.ExecutablePath & "|" & updatePath & "|" & Key & "|" & Microsoft.VisualBasic.Command()
        Try
            ' An IOException while removing an older copy stops the update before anything is
            ' downloaded.
            If File.Exists(Path.GetTempPath() & "Updater.exe") Then
                File.Delete(Path.GetTempPath() & "Updater.exe")
            End If
        Catch ex As IOException
            MessageBox.Show(ex.Message)
            Return
        End Try
        Try
            webClient.DownloadFile(updatePath & "/Updater.exe", Path.GetTempPath() & "Updater.exe")
        Catch ex As WebException
            Dim response As HttpWebResponse = TryCast(ex.Response, HttpWebResponse)
            ' Response is Nothing for failures without an HTTP reply, such as name resolution
            ' errors; those show the exception text.
            If response IsNot Nothing AndAlso response.StatusCode = HttpStatusCode.Forbidden Then
                MessageBox.Show(My.Resources.MSG_Update403)
            Else
                MessageBox.Show(ex.Message)
            End If
            Return
        Finally
            ' Runs on success and on the early Return, so the client is always disposed.
            webClient.Dispose()
        End Try
        lblStatus.Text = My.Resources.MSG_UpdateStarts
        Dim ps1 As New ProcessStartInfo()

        ps1.UseShellExecute = True
        ps1.WorkingDirectory = Application.StartupPath
        ps1.FileName = Path.GetTempPath() & "Updater.exe"
        ' With UseShellExecute, "runas" asks Windows to start the updater elevated, which is why
        ' the button carries a shield; if the user declines, Process.Start throws and the Catch
        ' restores the status text.
        ps1.Verb = "runas"
        ps1.Arguments = randomString

        Try
            Process.Start(ps1)
        Catch
            lblStatus.Text = My.Resources.MSG_UpdateNewVersion
        End Try
        pbLoading.Hide()
    End Sub

    Private Sub AddShieldIcon(ByVal btn As DevComponents.DotNetBar.ButtonX)
        Dim shieldSize As Drawing.Size = SystemInformation.SmallIconSize
        Dim shieldIcon As IntPtr = IntPtr.Zero
        Try
            shieldIcon = LoadImage(IntPtr.Zero, "#106", &H1, shieldSize.Width, shieldSize.Height, 0)
        Catch ex As TypeLoadException
            ' Without Windows' user32 (EntryPointNotFound, DllNotFound) the button has no shield.
        End Try
        ' A failed load leaves the handle at zero and the button without an image.
        If shieldIcon <> IntPtr.Zero Then
            Dim bmp As New Bitmap(shieldSize.Width, shieldSize.Height)
            Using graphic As Graphics = Graphics.FromImage(bmp)
                Using i As Drawing.Icon = Drawing.Icon.FromHandle(shieldIcon)
                    graphic.DrawIcon(i, New Rectangle(0, 0, shieldSize.Width, shieldSize.Height))
                End Using
            End Using
            DestroyIcon(shieldIcon)
            btn.Image = bmp
        End If
    End Sub

    Private Sub lnkRecentChanges_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRecentChanges.LinkClicked
        ' Goes through the shell, so the URL opens in the default browser.
        System.Diagnostics.Process.Start(CStr(e.Link.LinkData))
    End Sub


End Class
