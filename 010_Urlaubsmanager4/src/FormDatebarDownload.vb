' Offers calendar files from a fixed download server as date lists and imports the ones the user
' checks. When the form is shown, a list file is read into the ListView, and any entry whose name
' matches an existing date list is skipped. The download button saves each checked file into a
' temp folder. Each file is parsed as iCalendar into a DateList with one fixed date per event day,
' appended to ExistingDateLists and announced through Saved. On closing in request mode after a
' download, the lists are pushed to Program.UM4. A shared flag keeps the select-all checkbox and
' item checks from triggering each other.
Imports System.IO
Imports System.Net
Imports EvroLor.Utils

Public Class FormDatebarDownload

  ''' <summary>
  ''' Sorts ListView rows by one column: the date column is compared as dates, every other column as
  ''' text, and the result is negated for descending order.
  ''' </summary>
  Private Class sdListViewItemComparer
    Implements IComparer

    Private _column As Integer
    Private _sortOrder As SortOrder

    Private Const COLUMN_NAME As Integer = 0
    Private Const COLUMN_DATE As Integer = 2
    Private Const COLUMN_YEAR As Integer = 1

    Public Sub New(ByVal column As Integer, ByVal sortOrder As SortOrder)
      _column = column
      _sortOrder = sortOrder
    End Sub

    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
      Dim retval As Integer = 0

      Dim sx As String = (CType(x, ListViewItem).SubItems(_column)).Text
      Dim sy As String = (CType(y, ListViewItem).SubItems(_column)).Text


      If _column = COLUMN_DATE Then
        Dim dateX As Date
        Dim dateY As Date
        Try
          ' The date cell was written with ToShortDateString in the current culture, so it is
          ' parsed back with the same culture's format to keep chronological order.
          dateX = Date.Parse(sx, System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat)
          dateY = Date.Parse(sy, System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat)
        Catch
          Console.WriteLine("FAIL AT " & sx & " ; " & sy)
        End Try
        retval = Date.Compare(dateX, dateY)
      Else
        retval = String.Compare(sx.ToString, sy.ToString)
      End If

      If _sortOrder = SortOrder.Descending Then
        retval *= -1
      End If

      Return retval
    End Function
  End Class


  Private Const downloadPath As String = "http://updates.example/um4/datebars/"
  Private Const listFileName As String = "list.txt"
  ''' <summary>
  ''' <para>Der ordner in dem die TEMP-Ordner für das Programm angelegt werden.</para>
  ''' <para>Wird im User-TEMP verzeichniss des jeweiligen Users angelegt</para>
  ''' </summary>
  ''' <remarks>Ordner wird immer angelegt!</remarks>
  Private Const evrolorTEMPFolder As String = "\Evrolor\UM4\"

  ''' <summary>
  ''' Set once a download is started, whether or not it succeeds; FormClosing uses it to decide
  ''' whether the lists are pushed to UM4.
  ''' </summary>
  Private touched As Boolean
  Public Event Saved(dlcollection As DateListCollection)

  ''' <summary>
  ''' Must be assigned before the form is shown, because getDlList and the import iterate it; VB's
  ''' case-insensitive auto-property backing field is the _existingDateLists used below.
  ''' </summary>
  Public Property ExistingDateLists As DateListCollection

  Private _fromNotification As Boolean
  Public Property FromRequest As Boolean
    Get
      Return _fromNotification
    End Get
    Set(value As Boolean)
      _fromNotification = value
    End Set
  End Property


  Private Sub FormDatebarDownload_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    ' Only in request mode after a download are all lists, old and new, handed to UM4, and the
    ' dialog result becomes Yes.
    If _fromNotification AndAlso touched Then
      For Each dl As DateList In _existingDateLists
        Program.UM4.SetDateList(dl)
      Next
      Me.DialogResult = Windows.Forms.DialogResult.Yes
    End If
  End Sub

  Private Sub FormDatebarDownload_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    getDlList()
  End Sub

  Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
    Me.Close()
  End Sub

  ''' <summary>
  ''' Fills the ListView from the server's list file. Each non-comment line is split at '%' into
  ''' name, relative file path, date in yyyy-MM-dd and an optional year shown in the second column.
  ''' The path is kept in Tag for the download.
  ''' </summary>
  Private Sub getDlList()
    Dim adress As String = downloadPath + listFileName

    pbLoading.Show()
    Cursor.Current = Cursors.WaitCursor
    Application.DoEvents()
    Try
      Dim web As New WebClient
      lblStatus.Text = My.Resources.MSG_DownloadDatebar_Searching
      Application.DoEvents()
      Dim stream As New MemoryStream
      ' The response is copied into memory so the connection and WebClient are disposed before
      ' parsing starts; the Seek rewinds the copy for the reader.
      Using web
        Using response As Stream = web.OpenRead(adress)
          response.CopyTo(stream)
        End Using
      End Using
      stream.Seek(0, SeekOrigin.Begin)
      Dim sr As New StreamReader(stream)
      Do While sr.Peek > 0
        Dim line As String = sr.ReadLine
        If Not line.StartsWith("#") AndAlso Not String.IsNullOrWhiteSpace(line) Then
          Dim parts() As String = line.Split("%"c)

          For Each dl As DateList In _existingDateLists
            ' Continue Do leaves the inner For and skips the whole line as soon as any existing
            ' list has the same trimmed name.
            If dl.DateListName.Trim = parts(0).Trim Then Continue Do
          Next
          Dim item As New ListViewItem
          item.Text = parts(0)
          If parts.Length >= 4 Then
            item.SubItems.Add(parts(3))
          Else
            item.SubItems.Add("----")
          End If
          ' Passing Nothing uses the current culture, and the cell text is the short date of that
          ' culture, which the comparer parses back.
          item.SubItems.Add(Date.ParseExact(parts(2), "yyyy-MM-dd", Nothing).ToShortDateString)
          item.Tag = parts(1)
          lvDateBars.Items.Add(item)
        End If
      Loop

      If lvDateBars.Items.Count = 0 Then
        lblStatus.Text = My.Resources.MSG_DownloadDatebar_NoNewAvailable
      Else
        lblStatus.Text = My.Resources.MSG_DownloadDatebar_Found
      End If

    Catch ex As WebException
      lblStatus.Text = My.Resources.MSG_DownloadDatebar_SearchFail
    Catch ex As Exception
      lblStatus.Text = My.Resources.MSG_DownloadDatebar_Fail + vbCrLf + ex.Message
    Finally
      pbLoading.Hide()
      Cursor.Current = Cursors.Default
    End Try

  End Sub

  Private Sub btnDownload_Click(sender As Object, e As EventArgs) Handles btnDownload.Click
    If lvDateBars.CheckedItems.Count = 0 Then Exit Sub
    touched = True
    Dim web As Net.WebClient
    ' GetTempPath already ends with a separator, so the extra leading backslash only doubles it,
    ' which Windows path handling accepts.
    Dim tempdir As New IO.DirectoryInfo(IO.Path.GetTempPath + evrolorTEMPFolder)
    pbLoading.Style = ProgressBarStyle.Continuous
    pbLoading.Maximum = lvDateBars.CheckedItems.Count
    pbLoading.Value = 0
    pbLoading.Show()
    Cursor.Current = Cursors.WaitCursor
    Application.DoEvents()
    Try
      Directory.CreateDirectory(tempdir.FullName)
      For Each item As ListViewItem In lvDateBars.CheckedItems
        lblStatus.Text = My.Resources.MSG_DownloadDatebar_Downloading + item.Text
        Application.DoEvents()
        web = New Net.WebClient
        ' Tag holds a server-relative path with '/' separators, converted so it can be appended to
        ' the temp folder.
        Dim path As String = tempdir.FullName + CStr(item.Tag).Replace("/", IO.Path.DirectorySeparatorChar)
        ' A Tag that resolves outside the temp folder, for example through "..", is not
        ' downloaded, but the progress bar still advances so it reaches Maximum.
        If Not IsInsideFolder(path, tempdir.FullName) Then
          pbLoading.Value += 1
          Continue For
        End If
        If File.Exists(path) Then File.Delete(path)
        web.DownloadFile(downloadPath + CStr(item.Tag), path)
        pbLoading.Value += 1
        Application.DoEvents()
      Next
      lblStatus.Text = My.Resources.MSG_DownloadDatebar_Importing
      Application.DoEvents()
      ' Imports every file directly in the temp folder, not only the ones from this click; Finally
      ' deletes the folder, so each click starts from an empty one.
      For Each f As FileInfo In tempdir.GetFiles()
        Dim d As DateList = importICal(f)
        _existingDateLists.Add(d)
      Next

      lblStatus.Text = My.Resources.MSG_DownloadDatebar_Finished
      Application.DoEvents()
      RaiseEvent Saved(_existingDateLists)
      Me.Close()

    Catch ex As WebException
      lblStatus.Text = My.Resources.MSG_DownloadDatebar_SearchFail
    Catch ex As Exception
      lblStatus.Text = My.Resources.MSG_DownloadDatebar_Fail + vbCrLf + ex.Message
    Finally
      pbLoading.Hide()
      Cursor.Current = Cursors.Default
      ' Runs after success and failure alike, so downloaded files never outlive the click.
      Directory.Delete(tempdir.FullName, True)
    End Try

  End Sub

  ''' <summary>
  ''' GetFullPath resolves relative segments before the prefix test. The trailing separator keeps a
  ''' sibling such as "UM4x" from matching "UM4". Case is ignored as on Windows file systems.
  ''' </summary>
  Private Function IsInsideFolder(filePath As String, folder As String) As Boolean
    Dim baseFull As String = IO.Path.GetFullPath(folder)
    If Not baseFull.EndsWith(IO.Path.DirectorySeparatorChar.ToString()) Then baseFull += IO.Path.DirectorySeparatorChar
    Return IO.Path.GetFullPath(filePath).StartsWith(baseFull, StringComparison.OrdinalIgnoreCase)
  End Function

  ''' <summary>
  ''' Line-by-line iCalendar reader: BEGIN:VEVENT opens a new TaggedTimeSpan, and DTSTART, DTEND,
  ''' SUMMARY and URL fill the last one only while inside an event. The calendar name can appear
  ''' anywhere.
  ''' </summary>
  Private Function importICal(iCalFile As FileInfo) As DateList
    Dim lines As IEnumerable(Of String) = File.ReadLines(iCalFile.FullName)
    Dim daterange As New LinkedList(Of TaggedTimeSpan)
    Dim datepattern As String = "yyyyMMdd"
    Dim inEvent As Boolean = False
    Dim calName As String = String.Empty

    For Each line In lines
      If line.StartsWith("BEGIN:VEVENT") Then
        daterange.AddLast(New TaggedTimeSpan)
        inEvent = True
        Continue For
      End If
      If line.StartsWith("END:VEVENT") Then
        ' For events whose URL contains either listed site, the end is moved back a day, turning
        ' an exclusive iCalendar end into the last included day.
        If daterange.Last.Value.Url.Contains("http://www.schulferien.org") OrElse daterange.Last.Value.Url.Contains("http://www.schulferien.eu") Then
          daterange.Last.Value.EndDate = daterange.Last.Value.EndDate.AddDays(-1)
        End If
        inEvent = False
        Continue For
      End If
      If line.StartsWith("DTEND") Then
        If inEvent = True Then
          ' The value follows the first colon, so parameters like ";VALUE=DATE" are skipped; a
          ' date-time value is cut at the T to keep only yyyyMMdd.
          Dim date1 As String = line.Substring(line.IndexOf(":") + 1)
          If date1.Contains("T") Then date1 = date1.Substring(0, date1.IndexOf("T"))
          daterange.Last.Value.EndDate = Date.ParseExact(date1, datepattern, Nothing)
        End If
        Continue For
      End If
      If line.StartsWith("DTSTART") Then
        If inEvent = True Then
          Dim date1 As String = line.Substring(line.IndexOf(":") + 1)
          If date1.Contains("T") Then date1 = date1.Substring(0, date1.IndexOf("T"))
          daterange.Last.Value.StartDate = Date.ParseExact(date1, datepattern, Nothing)
        End If
        Continue For
      End If
      If line.StartsWith("SUMMARY") Then
        If inEvent = True Then
          Dim name As String = line.Substring(line.IndexOf(":") + 1)
          ' Escaped semicolons are parked as "%,%" so the cut at the first real ';' keeps them;
          ' e.g. "A\;B;C" becomes "A%,%B;C", then "A%,%B", then "A;B".
          name = name.Replace("\;", "%,%")
          If name.Contains(";") Then name = name.Substring(0, name.IndexOf(";"))
          daterange.Last.Value.Tag = name.Replace("\", "").Replace("%,%", ";")
        End If
        Continue For
      End If
      If line.StartsWith("URL") Then
        If inEvent = True Then
          Dim url As String = line.Substring(line.IndexOf(":") + 1)
          daterange.Last.Value.Url = url
        End If
        Continue For
      End If
      '  X-WR-CALNAME:Ferien - Rheinland-Pfalz
      If line.StartsWith("X-WR-CALNAME") Then
        calName = line.Substring(line.IndexOf(":") + 1)
      End If
    Next
    Dim retval As New Datelist
    retval.DateListType = DateListType.CalExtern
    If String.IsNullOrWhiteSpace(calName) Then
      ' Without X-WR-CALNAME the file name is used, with '_' as space and '#' as ':'; the
      ' extension stays part of the name.
      retval.DateListName = iCalFile.Name.Replace("_", " ").Replace("#", ":")
    Else
      retval.DateListName = calName
    End If
    retval.BackColor = ThemeManager.Instance.CurrentUM4Theme.DateBarColor.ToArgb
    retval.ForeColor = Color.Black.ToArgb
    For Each t As TaggedTimeSpan In daterange
      Dim cd As New CalendarDate
      cd.Name = t.Tag
      cd.DateValue = t.StartDate
      cd.CalendarDateType = "FIXED_DATE"
      AddDate(retval, cd.Name, t.StartDate)

      ' Adds one date per day up to and including EndDate; a span from day D to D+2 yields D, D+1
      ' and D+2. An end before the start yields only the start day.
      Do While cd.DateValue < t.EndDate
        cd.DateValue = cd.DateValue.AddDays(1)
        AddDate(retval, cd.Name, cd.DateValue)
      Loop

    Next

    Return retval
  End Function

  ''' <summary>
  ''' Replaces the entry for date d, if any, with a new one named name, so a later event on the same
  ''' day overwrites the earlier name.
  ''' </summary>
  Private Sub AddDate(dl As Datelist, name As String, d As Date)

    ' Iterating a copy lets the loop remove from dl.Dates without changing the collection it
    ' walks; at most one matching entry is removed.
    Dim tempdates As New CalendarDateList
    tempdates.AddRange(dl.Dates)
    For Each t As CalendarDate In tempdates
      If t.DateValue = d Then
        dl.Dates.Remove(t)
        Exit For
      End If
    Next
    Dim cd As New CalendarDate
    cd.Name = name
    cd.DateValue = d
    cd.CalendarDateType = "FIXED_DATE"
    dl.Dates.Add(cd)
  End Sub

  Private Sub lvDateBars_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lvDateBars.ColumnClick
    'If the list is currently sorted on the column clicked, update sorting to be in reverse order
    Select Case lvDateBars.Sorting
      Case SortOrder.None
        lvDateBars.Sorting = SortOrder.Ascending
      Case SortOrder.Ascending
        lvDateBars.Sorting = SortOrder.Descending
      Case SortOrder.Descending
        lvDateBars.Sorting = SortOrder.Ascending
    End Select

    'Assign a new instance of our custom listviewsorter passing the column and sort order
    lvDateBars.ListViewItemSorter = New sdListViewItemComparer(e.Column, lvDateBars.Sorting)
  End Sub

  Private suspendCheckEvents As Boolean = False
  Private Sub lvDateBars_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lvDateBars.ItemChecked
    ' Updated before the guard so the button follows every check, including those made in bulk by
    ' the select-all checkbox.
    btnDownload.Enabled = lvDateBars.CheckedIndices.Count > 0

    If suspendCheckEvents Then Exit Sub
    ' Setting chkSelectAll.CheckState raises CheckedChanged, which without this flag would
    ' re-check or uncheck every item.
    suspendCheckEvents = True

    If lvDateBars.CheckedIndices.Count = 0 Then
      chkSelectAll.CheckState = CheckState.Unchecked
    ElseIf lvDateBars.CheckedIndices.Count = lvDateBars.Items.Count Then
      chkSelectAll.CheckState = CheckState.Checked
    Else
      chkSelectAll.CheckState = CheckState.Indeterminate
    End If
    suspendCheckEvents = False
  End Sub

  ''' <summary>
  ''' Sets every item to the checkbox state. Each change raises ItemChecked, which then only updates
  ''' the download button because the flag is set.
  ''' </summary>
  Private Sub chkSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkSelectAll.CheckedChanged
    If suspendCheckEvents Then Exit Sub
    suspendCheckEvents = True
    For Each item As ListViewItem In lvDateBars.Items
      item.Checked = chkSelectAll.Checked
    Next
    suspendCheckEvents = False
  End Sub
End Class
