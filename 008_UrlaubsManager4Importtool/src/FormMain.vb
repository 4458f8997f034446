' Imports data from an .amb archive, whose tables carry UM3_ names, into a SQL Server database
' through _DBcon. The user picks a server and an archive. Unzip extracts the archive into a temp
' folder under roaming AppData, and every extracted file then has its NUL characters replaced by
' the impSep marker before tables are read through GetDataTable. ImportRegions calls
' ImportCountries first so that each region row can point at its country list, and
' ReadHolidayAssigns maps holidays onto the resulting region IDs. DeleteTables and
' DeleteHolidayDatesAndRegions clear target rows, and UpdateDataBase applies schema updates using
' _cnn.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Resources
Imports System.Text.RegularExpressions

Imports DevComponents.DotNetBar
Imports EvroLor.DataManagement
Imports EvroLor.AbsenceManagement
Imports EvroLor.ErrorManagement


Imports EvroLor.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormMain
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Marker text written in place of each NUL character in the extracted files, so field
    ''' separators survive as ordinary text.
    ''' </summary>
    Private Const impSep As String = "##IMPORT_SEPARATOR##"
    ''' <summary>
    ''' Database connection used by DeleteTables, DeleteHolidayDatesAndRegions and the import
    ''' functions; it must be assigned before any of them runs.
    ''' </summary>
    Dim _DBcon As EvroLor.DataManagement.DatabaseConnection
    Dim _manager As AbsenceManager
    Dim conn As SqlConnection
    Dim svr As String = String.Empty
    Dim crypt As New Cryptor
    Dim loadSRVSchalter As Boolean = False
    Dim loadDBSchalter As Boolean = False
    Dim availableAbsences As New List(Of Integer)
    Dim availableCalEntries As New List(Of Long)
    Dim availableUserIDs As New List(Of Long)
    Dim availableOrgIDs As New List(Of Integer)
    Dim defUM4Region As Long = 0

    Private regionLookup As Dictionary(Of Integer, Integer)
    Private entryOvertimeDict As Dictionary(Of Integer, Integer)
    Dim defVerfallTag As Integer = 0
    Dim defVerfallMonat As Integer = 0

    Dim UM3_CALCULATION As DataTable

    Dim UM3_USEROVERTIME As DataTable

    ''' <summary>
    ''' Connection string handed to AbsenceManager in UpdateDataBase; it must be set before that
    ''' call.
    ''' </summary>
    Dim _cnn As String = String.Empty

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub FormMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.lblOutput.Text = My.Resources.MSG_LoadAMB
        Me.lblCounter.Text = ""
        Me.lblProgress.Text = ""
    End Sub

    Private Sub cboMSSQLServer_DropDown(sender As Object, e As EventArgs) Handles cboMSSQLServer.DropDown
        Me.lblLoad.Text = My.Resources.WORD_Loading
        Me.lblLoad.ForeColor = Color.Green
        Me.Cursor = Cursors.WaitCursor
        ' Lets the "loading" label repaint before the blocking server enumeration starts.
        Application.DoEvents()
        ' The server list is only enumerated while the combo box is empty, so later drop-downs
        ' reuse the first result. If Servers returns Nothing, the list stays empty and the next
        ' drop-down tries again.
        If Me.cboMSSQLServer.Items.Count = 0 Then
            Me.Cursor = Cursors.WaitCursor
            Dim servers() As String
            servers = SqlServerList.Servers

            If Not IsNothing(servers) Then
                Me.cboMSSQLServer.Items.AddRange(servers)
            Else
                Me.Cursor = Cursors.Default
            End If
            Me.lblLoad.Text = ""

            Me.Cursor = Cursors.Default
        End If
        Me.lblLoad.Text = ""
        Me.Cursor = Cursors.Default
    End Sub

    Sub UpdateDataBase()
        'Schema update (Neue Scripten)
        Me._manager = New AbsenceManager(DbEngine.MsSql2008, _cnn, New ErrorManager(HandlingOption.IGNORE_ERRORS))
        Me.lblProgress.Text = String.Empty

        Me.lblProgress.Text = My.Resources.MSG_UpdatingDatabase
        ' Repaints the progress label before UpdateDatabase blocks the UI thread.
        Application.DoEvents()
        Me._manager.UpdateDatabase()

    End Sub

    Private Sub btnLoadADB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoadADB.Click


        'Lösche ggf.vorherige Ordner
        If Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\tempUM4\Import\") Then
            Directory.Delete(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\tempUM4\Import\", True)
        End If


        Me.lblOutput.Text = String.Empty
        Me.lblSampleName.Text = "-"
        Dim ofd As New OpenFileDialog
        Dim pathAMB As String = String.Empty
        ofd.Title = My.Resources.MSG_OpenAMB
        ofd.Filter = "(*.AMB)|*.amb"
        If ofd.ShowDialog() = DialogResult.OK Then

            pathAMB = ofd.FileName

        End If

        If pathAMB <> String.Empty Then
            Me.lblOutput.Text += pathAMB + ControlChars.NewLine
            Me.lblOutput.Text += My.Resources.MSG_Loading + ControlChars.NewLine
            Me.lblOutput.ForeColor = Color.Green
            Unzip(pathAMB, Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\tempUM4\Import\")

            Dim files() As String = Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\tempUM4\Import")

            ' cleaning files from delimiter char 0x00
            For Each file In files
                ' NUL is passed as a regex pattern, and since it has no special meaning there it
                ' matches literally.
                Me.ReplaceStringInFile(file, ControlChars.NullChar + "", impSep)
            Next

            '   Auslesen der UM3-Daten (Muster)
            Dim tblSchemaUsers As DataTable = Me.GetDataTable("UM3_USERS")
            If Not tblSchemaUsers Is Nothing Then
                Dim repl As String = String.Empty
                For Each r As DataRow In tblSchemaUsers.Rows
                    ' The first user whose name does not start with "ALIAS" is shown as a sample.
                    ' If every user is an alias, the label is set to an empty string.
                    If Not r("Name").ToString.StartsWith("ALIAS") Then
                        repl = r("Name").ToString
                        Exit For
                    End If
                Next
                tblSchemaUsers.Dispose()
                Me.lblSampleName.Text = repl
            End If
        End If


    End Sub


    ''' <summary>
    ''' Extracts every archive entry under dest. It copies each file in 2048-byte chunks until Read
    ''' returns 0 and closes both streams in the Finally block even when extraction throws.
    ''' </summary>
    Private Sub Unzip(ByVal source As String, ByVal dest As String)

        Dim zipped As String = source
        Dim path As String = dest

        Dim s As ICSharpCode.SharpZipLib.Zip.ZipInputStream = Nothing
        Dim f As FileStream = Nothing
        Dim e As ICSharpCode.SharpZipLib.Zip.ZipEntry
        Dim data As Byte()
        Dim size As Integer

        If Not Directory.Exists(path) Then
            Directory.CreateDirectory(path)
        Else
            ' Only top-level files of an existing destination are deleted; subfolders and their
            ' contents remain.
            Dim files As String() = Directory.GetFiles(path)
            For Each fileName As String In files
                File.Delete(fileName)
            Next
        End If

        Dim baseFull As String = System.IO.Path.GetFullPath(path)
        ' The trailing separator keeps the prefix check below exact: without it, a path such as
        ' ...\Import2\x would pass for base ...\Import.
        If Not baseFull.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()) Then
            baseFull += System.IO.Path.DirectorySeparatorChar
        End If

        Try
        s = New ICSharpCode.SharpZipLib.Zip.ZipInputStream(File.OpenRead(zipped))
        data = New Byte(2047) {}
        Do
            e = s.GetNextEntry()
            If e Is Nothing Then
                Exit Do
            End If

            Dim target As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(baseFull, e.Name))
            ' Entries whose resolved path leaves the destination are skipped. For example, an
            ' entry named ..\x.txt resolves to the parent folder and is never written.
            If Not target.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase) Then
                Continue Do
            End If
            If e.IsDirectory Then
                Directory.CreateDirectory(target)
                Continue Do
            End If
            ' Ensures parent folders exist for entries stored with a path but without a separate
            ' directory entry.
            Directory.CreateDirectory(System.IO.Path.GetDirectoryName(target))

            f = File.Create(target, 2048)
            Do
                size = s.Read(data, 0, 2048)
                If size = 0 Then
                    Exit Do
                End If
                f.Write(data, 0, size)
            Loop
            f.Close()
        Loop

        s.Close()
        Finally
            If f IsNot Nothing Then f.Close()
            If s IsNot Nothing Then s.Close()
        End Try

        Me.lblOutput.Text += My.Resources.MSG_LoadSuccessful + ControlChars.NewLine

    End Sub


    Private Sub DeleteTables()

        Dim query As String

        ' All delete scripts are concatenated into one batch and run by a single QueryCommand in
        ' the listed order, so reordering them changes which rows are removed first.
        query = My.Resources.MSSQL_DelUserSettings
        query += My.Resources.MSSQL_DelTimeTableActions + Environment.NewLine
        query += My.Resources.MSSQL_DelTimeTable + Environment.NewLine
        query += My.Resources.MSSQL_DelTimeUeberstunden + Environment.NewLine
        query += My.Resources.MSSQL_DelTimeUeberstundenSonderkonto + Environment.NewLine

        query += My.Resources.MSSQL_DelUser
        query += My.Resources.MSSQL_Del_User_Has_Skill
        query += My.Resources.MSSQL_DelSkill
        query += My.Resources.MSSQL_DelSkillCategory
        query += My.Resources.MSSQL_DelVacationLimit
        query += My.Resources.MSSQL_DelUserAttribute
        query += My.Resources.MSSQL_DelCalendarEntryChange
        query += My.Resources.MSSQL_DelCalendarEntryUserFieldValue
        query += My.Resources.MSSQL_DelCalendarEntryUserField
        query += My.Resources.MSSQL_DelCalendarEntryType
        query += My.Resources.MSSQL_DelCalendarEntry
        query += My.Resources.MSSQL_DelCalculation
        query += My.Resources.MSSQL_DelUserHasAttribute
        query += My.Resources.MSSQL_DelGlobalOrganisationalUnitWorkDay
        query += My.Resources.MSSQL_DelOrganisationalUnit
        query += My.Resources.MSSQL_DelProjects
        query += My.Resources.MSSQL_DelDateBars
        query += My.Resources.MSSQL_DelCalendarEntryApprovalSetting
        query += My.Resources.MSSQL_DelMessage
        query += My.Resources.MSSQL_Del_User_has_Authorisation ' UM-66
        query += My.Resources.MSSQL_Del_UserNote ' UM-66

        Me._DBcon.QueryCommand(query)

    End Sub

    ''' <summary>
    ''' Reads the whole file, applies searchFor as a regular expression and writes the result back
    ''' over the same file. It returns False only on an IOException; other exceptions propagate.
    ''' </summary>
    Private Function ReplaceStringInFile(ByVal file As String, ByVal searchFor As String, ByVal replaceWith As String) As Boolean
        Try
            Dim reader As StreamReader = New StreamReader(file)
            Dim multi As String = reader.ReadToEnd()

            ' Replace all replacement strings
            multi = Regex.Replace(multi, searchFor, replaceWith)

            reader.Close()
            Dim sw As StreamWriter = New StreamWriter(file)
            sw.Write(multi)
            sw.Close()
            Return True
        Catch ioException As IOException

            Return False
        End Try
    End Function


    Private Shared _rx As Regex

    ' use a Regex to eliminate invalid XML 1.0 characters
    Public Shared Function CleanInvalidXmlCharacters(ByVal content As String) As String
        If String.IsNullOrEmpty(content) Then
            Return content
        End If
        ' The regex is built once on first use and shared by all calls through the Shared field.
        If _rx Is Nothing Then
            ' characters which are invalid in XML, even if escaped. See the W3 spec at http://www.w3.org/TR/xml11/#charsets
            _rx = New Regex("[\x01-\x08\x0B\x0C\x0E-\x1F]", RegexOptions.Compiled)
        End If
        ' Removes control characters 0x01-0x08, 0x0B, 0x0C and 0x0E-0x1F while keeping tab, LF and
        ' CR. For example, "a" & ChrW(1) & "b" becomes "ab".
        Return _rx.Replace(content, "")
    End Function

    ''' <summary>
    ''' Entfernt ungültige Zeichen aus Strings, die sonst mit einer XML-Datei inkonsistent sind und zum Programm-Absturz führen (Ursache: Importtool)
    ''' </summary>
    ''' <param name="Content"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function RemoveIllegalXMLCharacters(ByVal Content As String) As String
        Dim culledString As New System.Text.StringBuilder

        ' Nothing and empty input both return String.Empty, which differs from
        ' CleanInvalidXmlCharacters, where the input is returned unchanged.
        If Content Is Nothing Then
            Return String.Empty
        End If

        If Content = String.Empty Then
            Return String.Empty
        End If

        For i As Integer = 0 To Content.Length - 1
            Dim c As Char = Content.Chars(i)

            ' A character is kept if it is tab, LF or CR, lies in 0x20-0xD7FF or 0xE000-0xFFFD, or
            ' is either half of a valid surrogate pair. Unpaired surrogates and 0xFFFE/0xFFFF are
            ' dropped.
            If (c = ChrW(&H9) OrElse _
                c = ChrW(&HA) OrElse _
                c = ChrW(&HD) OrElse _
                (c >= ChrW(&H20) AndAlso c <= ChrW(&HD7FF)) OrElse _
                (c >= ChrW(&HE000) AndAlso c <= ChrW(&HFFFD)) OrElse _
                Char.IsSurrogatePair(Content, i) OrElse _
                (i > 0 AndAlso Char.IsSurrogatePair(Content, i - 1))) Then

                culledString.Append(c)

            End If

        Next

        Return culledString.ToString

    End Function

    Private Sub DeleteHolidayDatesAndRegions()

        Dim query As String = String.Empty
        ' Dates are deleted before their lists so that no CalendarDate rows are left referencing
        ' removed DateList rows of type 1.
        query = "DELETE CalendarDate WHERE CalendarDate.dateListID IN (SELECT dateListID FROM DateList WHERE dateListTypeID = 1)"
        _DBcon.QueryCommand(query)

        query = "DELETE FROM DateList WHERE dateListTypeID = 1"
        _DBcon.QueryCommand(query)


    End Sub

    Public Function ImportCountries() As Dictionary(Of Integer, Integer)

        Dim result As New Dictionary(Of Integer, Integer)

        Dim tblSchemaUser As DataTable = Me.GetDataTable("um3_countries")

        For Each row In tblSchemaUser.Rows

            Dim um3ID As String = row("ID")
            Dim um3Caption As String = row("Caption")
            ' The country caption becomes an N'' literal with each apostrophe doubled, so St.
            ' John's is stored as St. John''s in the SQL text. The parent ID 0 marks a top-level
            ' list, and OUTPUT INSERTED returns the new dateListID.
            Dim strQuery As String = "INSERT INTO " & "DateList " & "(" & "dateListName, dateListTypeID, parentDatelistID" & ") " & "OUTPUT INSERTED.dateListID " & "VALUES(" & "N'" & um3Caption.Replace("'", "''") & "'," & CalendarDateListType.RegionCalendar & ",0)"
            Dim drUM4CalendarDateListID As DataTableReader = Me._DBcon.QueryCommand(strQuery).CreateDataReader()
            drUM4CalendarDateListID.Read()
            Dim um4CalendarDateListID = drUM4CalendarDateListID(0).ToString()
            ' Maps the archive's country ID to the new dateListID. A repeated country ID makes Add
            ' throw.
            result.Add(Integer.Parse(um3ID), Integer.Parse(um4CalendarDateListID))

        Next

        Return result

    End Function

    Public Function ImportRegions() As Dictionary(Of Integer, Integer)

        ' Countries are inserted first because each region row needs its country's new dateListID
        ' as its parent.
        Dim resultCountry As Dictionary(Of Integer, Integer) = Me.ImportCountries()

        Dim result As New Dictionary(Of Integer, Integer)

        Dim tblSchemaUser As DataTable = Me.GetDataTable("um3_regions")

        For Each row In tblSchemaUser.Rows

            Dim um3ID As String = row("ID")
            Dim um3Caption As String = row("Caption").Replace("'", "''")
            Dim um3LanguageID As String = row("LanguageID")
            ' The region's LanguageID is used as the key into the country map. A LanguageID with
            ' no imported country raises KeyNotFoundException and stops the import.
            Dim strQuery As String = "INSERT INTO " & "DateList " & "(" & "dateListName, dateListTypeID, parentDatelistID" & ") " & "OUTPUT INSERTED.dateListID " & "VALUES(" & "N'" & um3Caption & "'," & CalendarDateListType.RegionCalendar & "," & resultCountry.Item(um3LanguageID) & ")"
            Dim drUM4CalendarDateListID As DataTableReader = Me._DBcon.QueryCommand(strQuery).CreateDataReader()
            drUM4CalendarDateListID.Read()
            Dim um4CalendarDateListID As String = drUM4CalendarDateListID(0).ToString()
            ' The result maps the archive region ID to the new region dateListID and is the input
            ' ReadHolidayAssigns expects.
            result.Add(um3ID, Integer.Parse(um4CalendarDateListID))

        Next

        Return result

    End Function

    ''' <summary>
    ''' Groups the new region IDs by holiday ID. For example, rows (5,1) and (5,9) with map {1→40}
    ''' give {5:[40]}.
    ''' </summary>
    Public Function ReadHolidayAssigns(ByVal regionImportDictionary As Dictionary(Of Integer, Integer)) As Dictionary(Of Integer, List(Of Integer))

        Dim um4HolidayWithRegions As New Dictionary(Of Integer, List(Of Integer))

        Dim tblSchemaUser As DataTable = Me.GetDataTable("um3_holidayassign")

        For Each row In tblSchemaUser.Rows

            Dim um3HolidayID As Integer = Integer.Parse(row("HolidayID"))
            Dim um3RegionID As Integer = Integer.Parse(row("RegionID"))

            ' Every holiday gets a key even if none of its regions were imported, so callers may
            ' receive empty lists.
            If Not um4HolidayWithRegions.ContainsKey(um3HolidayID) Then
                um4HolidayWithRegions.Add(um3HolidayID, New List(Of Integer))
            End If

            ' Region IDs missing from the import map are silently skipped rather than raising an
            ' error.
            If regionImportDictionary.ContainsKey(um3RegionID) Then
                um4HolidayWithRegions(um3HolidayID).Add(regionImportDictionary(um3RegionID))
            End If

        Next

        Return um4HolidayWithRegions


    End Function


End Class
