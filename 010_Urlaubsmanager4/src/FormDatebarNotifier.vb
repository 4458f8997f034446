Imports System.Net
Imports DevComponents.DotNetBar
Imports System.IO

Public Class FormDatebarNotifier

    ''' <summary>
    ''' Pfad auf dem Webserver, wo die Datebars liegen
    ''' </summary>
    Const downloadPath As String = "http://www.vendor-updates.example/updates/um4/datebars/"

    ''' <summary>
    ''' Dateiname, in der die Datei aller Datebar-Dateien gespeichert ist
    ''' </summary>
    Const listFileName As String = "list.txt"

    ''' <summary>
    ''' Wird ausgelöst, wenn der Nutzer auf den Download-Button klickt
    ''' </summary>
    Public Event DatebarDownloadRequested()

    ''' <summary>
    ''' Der Aufruf des Formular erfolgt über Klick auf die Statusbar
    ''' </summary>
    Dim _fromStatusbar As Boolean = False

    ''' <summary>
    ''' Initialisiert die Klasse
    ''' </summary>
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Wird aufgerufen, sobald das Fenster geladen wird
    ''' </summary>
    Private Sub FormDatebarNotifier_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        'Sichtbarmachen der neuesten Informationen im Formular
        Dim text = getDlInfo()

        ' On failure the catch blocks have already put an error message in the label and an empty
        ' string comes back, so only a non-empty result may overwrite it.
        If Not String.IsNullOrEmpty(text) Then
            lblInfo.Text = text
        End If

    End Sub

    ''' <summary>
    ''' Gibt an, ob das Formular via Statusbar aufgerufen wurde
    ''' </summary>
    Public Property FromStatusbar() As Boolean
        Get
            Return _fromStatusbar
        End Get
        Set(value As Boolean)
            _fromStatusbar = value
        End Set
    End Property

    ''' <summary>
    ''' Lädt die neusten Infos vom Webserver runter
    ''' </summary>
    Private Function getDlInfo() As String
        'Aufzurufender Webserver
        Dim requestUrl = downloadPath + listFileName


        Dim importText = String.Empty

        pbLoading.Show()

        Cursor.Current = Cursors.WaitCursor
        ' This runs on the UI thread during Load, so the cursor and progress bar are repainted
        ' before the blocking download.
        Application.DoEvents()

        Try
            'Der Request an den Server
            Using request = New WebClient()

            lblInfo.Text = My.Resources.Resources.MSG_DownloadDatebar_Searching
            Application.DoEvents()

            Dim answerBuffer = New MemoryStream()

            'Die Antwortdaten in einen Stream einlesen
            Using responseStream = request.OpenRead(requestUrl)
                responseStream.CopyTo(answerBuffer)
            End Using
            ' CopyTo leaves the buffer positioned at its end, so it is rewound before reading;
            ' otherwise the reader would see nothing.
            answerBuffer.Seek(0, SeekOrigin.Begin)


            'Den Stream lesbar machen und auslesen
            Using reader = New StreamReader(answerBuffer)
            While reader.Peek() > 0
                Dim line = reader.ReadLine

                ' This check must come before the "#" check, because "##" lines also start with
                ' "#".
                If line.StartsWith("##") Then
                    'Leerzeichen oder Datum
                    Continue While
                End If

                If line.StartsWith("#") Then
                    'Kontofile

                    If line.StartsWith("#DESCRIPTION%") Then
                        'Beschreibung
                        importText &= line.Split("%"c)(1)
                        importText &= vbNewLine
                    End If
                End If
            End While
            End Using

            'Den letzen Zeilenumbruch wieder entfernen
            importText = importText.TrimEnd(vbNewLine.ToCharArray)
            End Using
        Catch ex As WebException
            ' WebException must be caught before the general Exception handler, which would
            ' otherwise take it.
            lblInfo.Text = My.Resources.Resources.MSG_DownloadDatebar_SearchFail
        Catch ex As Exception
            lblInfo.Text = My.Resources.Resources.MSG_DownloadDatebar_Fail & vbNewLine & ex.Message
        Finally
            ' This runs on both success and failure.
            pbLoading.Hide()
            Cursor.Current = Cursors.Default
        End Try


        Return importText
    End Function

End Class
