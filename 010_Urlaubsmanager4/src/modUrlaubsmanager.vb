' Holds the application's shared settings, message-box titles and small helpers for shortening
' text and naming months in German, plus the logon flow. UrlaubsmanagerLogin calls Login, which
' shows the logon dialog. If that throws, the error is logged through log4net, shown to the user
' in an error box, and the update dialog is offered before False is returned. ErrMsg and
' LogErrorMessage are the shared paths for reporting failures.
Imports System.Data.SqlClient

Imports System.Drawing.Printing


Imports DevComponents.Schedule.Model
Imports DevComponents.DotNetBar.Controls

Imports AbsenceManagement
Imports ManagementControls
Imports ReportHelpers
Imports System.IO.Packaging
Imports System.Windows.Xps.Packaging

Module modUrlaubsmanager

    Public UM_DB As String = "server=localhost;Port=3306;user id=root; database=um_data; password=<password>"
    Public Server As String

    ''' <summary>
    ''' A line break followed by a tab, so text appended after it starts indented on a new line;
    ''' ErrMsg uses it to set the exception text below the main message.
    ''' </summary>
    Public Const crlf As String = vbCrLf & vbTab

    Public AB_DB As String = "server=localhost;Port=3306;user id=root; database=db_sab; password=<password>"


    Public Const UM_DSN As String = "UMData"

    Public Const AB_DSN As String = "abwesenheitsmanager"

    Public Const CONFMSGTITLE As String = "Bestätigen"
    Public Const HINTTITLE As String = "Hinweis"
    Public Const ERRORTITLE As String = "Fehler"

    Public mainModule As New Urlaubsmanager4_Main

    ''' <summary>
    ''' Text up to maxLength is returned unchanged; longer text keeps its first maxLength-3
    ''' characters plus "...", so the result is exactly maxLength long. Example: a 13-character
    ''' string with the default 10 becomes its first 7 characters plus "...".
    ''' </summary>
    Public Function cutString(ByVal sString As String, Optional ByVal maxLength As Long = 10) As String

        If Len(sString) <= maxLength Then Return sString

        cutString = Mid(sString, 1, maxLength - 3) & "..."

    End Function


    ''' <summary>
    ''' Numbers outside 1 to 12 match no Case, so the function returns Nothing.
    ''' </summary>
    Public Function MonthYearText(ByVal m As Integer) As String

        Select Case m
            Case 1 : MonthYearText = "in Januar"
            Case 2 : MonthYearText = "in Februar"
            Case 3 : MonthYearText = "in März"
            Case 4 : MonthYearText = "in April"
            Case 5 : MonthYearText = "in Mai"
            Case 6 : MonthYearText = "in Juni"
            Case 7 : MonthYearText = "in Juli"
            Case 8 : MonthYearText = "in August"
            Case 9 : MonthYearText = "in September"
            Case 10 : MonthYearText = "in Oktober"
            Case 11 : MonthYearText = "in November"
            Case 12 : MonthYearText = "in Dezember"
        End Select

    End Function


    ''' <summary>
    ''' IIf evaluates both branches and returns Object, which is converted to String on assignment;
    ''' month 5 yields "Mai" either way, and numbers outside 1 to 12 yield Nothing.
    ''' </summary>
    Public Function MonthText(ByVal m As Integer, Optional ByVal abbr As Boolean = True) As String

        Select Case m
            Case 1 : MonthText = IIf(abbr, "Jan", "Januar")
            Case 2 : MonthText = IIf(abbr, "Feb", "Februar")
            Case 3 : MonthText = IIf(abbr, "Mär", "März")
            Case 4 : MonthText = IIf(abbr, "Apr", "April")
            Case 5 : MonthText = IIf(abbr, "Mai", "Mai")
            Case 6 : MonthText = IIf(abbr, "Jun", "Juni")
            Case 7 : MonthText = IIf(abbr, "Jul", "Juli")
            Case 8 : MonthText = IIf(abbr, "Aug", "August")
            Case 9 : MonthText = IIf(abbr, "Sep", "September")
            Case 10 : MonthText = IIf(abbr, "Okt", "Oktober")
            Case 11 : MonthText = IIf(abbr, "Nov", "November")
            Case 12 : MonthText = IIf(abbr, "Dez", "Dezember")
        End Select

    End Function

    ''' <summary>
    ''' True means only that no exception escaped the logon dialog; the dialog's outcome is not
    ''' checked here.
    ''' </summary>
    Public Function UrlaubsmanagerLogin() As Boolean

        Dim NachrichtenQuelle As String = "Urlaubsmanager4.Login.Administration"

        Try

            Login()

        Catch ex As Exception

            LogErrorMessage("Unerwarteter Fehler im Anmeldemodul aufgetreten" & vbNewLine _
                  & ex.Message, _
                  NachrichtenQuelle)

            ErrMsg("Anmeldung nicht möglich. Unerwarteter Fehler im Anmeldemodul aufgetreten", Nothing, ex)

            UM4SoftwareUpdate()

            Return False

        End Try

        Return True

    End Function

    Public Function CheckPrinter() As Boolean

        ' Always reports True without inspecting any printer.
        CheckPrinter = True

    End Function

    ''' <summary>
    ''' Shows the log-on dialog; the logged-on user is then UM4.LoggedUser.
    ''' </summary>
    Public Sub Login()
        Using flb As New FormLogonButtons
            flb.ShowDialog()
        End Using
    End Sub

    Public Sub LogErrorMessage(ByVal message As String, ByVal source As String)
        ' The logger is named after source, so entries are grouped under the calling component's
        ' name.
        log4net.LogManager.GetLogger(source).Error(message)
    End Sub

    Public Sub ErrMsg(ByVal message As String, ByVal owner As IWin32Window, ByVal ex As Exception)
        ' ex must not be Nothing because its Message is read; a Nothing owner shows the box
        ' without a parent window.
        MessageBox.Show(owner, message & crlf & ex.Message, ERRORTITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Offers the program update, as the Help menu does.
    ''' </summary>
    Public Sub UM4SoftwareUpdate()
        Using fuct As New FormUpdateControlNew
            fuct.ShowRestartWarning = False
            fuct.ShowDialog()
        End Using
    End Sub

End Module

