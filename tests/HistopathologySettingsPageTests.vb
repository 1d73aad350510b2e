Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Npgsql
Imports Xunit

''' <summary>
''' Drives the page that start.sh serves over HTTP, as a browser's form does, against its database.
''' The tests run one at a time and put back the rows and the table name that they change.
''' </summary>
Public Class HistopathologySettingsPageTests
    Implements IDisposable

    ''' <summary>
    ''' The page and the database are fixed local endpoints, and the tests write straight to the
    ''' same database that the page reads.
    ''' </summary>
    Private Const PageUrl As String = "http://127.0.0.1:8080/LabResult/HistoPathologySettings.aspx"
    Private Const ConnectionString As String = "Host=127.0.0.1;Port=5432;Database=labresult;Username=labresult;Password=labresult"
    ''' <summary>
    ''' From the test output folder, goes four levels up and into src/Logs/ErrorLog.txt, the file
    ''' that the tests scan for new error lines.
    ''' </summary>
    Private Shared ReadOnly LogFile As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "..", "..", "..", "..", "src", "Logs", "ErrorLog.txt"))
    ''' <summary>
    ''' For each grid row, group 1 is the serial no., 2 the field name, 3 and 5 the posted names of
    ''' the text box and the checkbox, and 4 the shown display name. Group 6 succeeds only when the
    ''' checkbox carries checked. Singleline lets .*? cross line breaks.
    ''' </summary>
    Private Shared ReadOnly RowPattern As New Regex(
        "lblSlno[^>]*>(\d+)</span>.*?lblFieldName[^>]*>([^<]*)</span>.*?name=""([^""]*txtDispName)""[^>]*value=""([^""]*)"".*?name=""([^""]*chkEnable)""([^>]*checked)?",
        RegexOptions.Singleline)

    ''' <summary>
    ''' The cookie container carries any session cookie from the GET over to the POST that follows
    ''' it.
    ''' </summary>
    Private ReadOnly _client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer})
    Private ReadOnly _storedRows As List(Of SettingRow)

    Public Sub New()
        ' This snapshot is taken before each test, and Dispose writes it back.
        _storedRows = ReadTable()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Deleting and reinserting restores the table even after a test has emptied it or changed
        ' rows. The positional INSERT needs the columns in the order serial no., real name,
        ' display name, status.
        Execute("DELETE FROM histopathology_settings")
        For Each row In _storedRows
            Execute("INSERT INTO histopathology_settings VALUES (@slno, @realname, @dispname, @status)",
                    ("slno", row.Slno), ("realname", row.RealName), ("dispname", row.DispName), ("status", If(row.Enabled, "Y", "N")))
        Next
        _client.Dispose()
    End Sub

    <Fact>
    Public Sub View_ListsEveryStoredField()
        Dim shown = ParseRows(GetPage())

        ' At least one stored row must be disabled, so the unchecked state is compared as well.
        Assert.Contains(_storedRows, Function(row) Not row.Enabled)
        ' Both lists are ordered by serial no., so equality checks the order as well as the
        ' content.
        Assert.Equal(_storedRows, shown)
    End Sub

    <Fact>
    Public Sub Save_StoresEditedDisplayNameAndCheckboxAndShowsThem()
        Dim page = GetPage()
        Dim first = ParseRows(page)(0)
        ' Only the first shown row gets a new name and is unchecked; every other row is posted
        ' unchanged.
        Dim edit As Func(Of SettingRow, SettingRow) = Function(row) If(row.Slno = first.Slno, row.With("Edited name", False), row)

        Dim response = PostSave(page, edit)

        Assert.Contains("ShowError('Info','Settings updated ');", response)
        ' Applying the same edit to the snapshot gives the rows that both the table and the
        ' redrawn page must hold.
        Dim expected = _storedRows.Select(edit).ToList()
        Assert.Equal(expected, ReadTable())
        Assert.Equal(expected, ParseRows(response))
    End Sub

    <Fact>
    Public Sub Save_WithNoRows_ShowsErrorAndStoresNothing()
        Execute("DELETE FROM histopathology_settings")
        Dim page = GetPage()
        Assert.Empty(ParseRows(page))

        Dim response = PostSave(page, Function(row) row)

        ' This message has a space before the closing quote, unlike the one expected when the
        ' table is out of reach, so each test checks for its own message.
        Assert.Contains("ShowError('Error','Error on save ');", response)
        Assert.Empty(ReadTable())
    End Sub

    <Fact>
    Public Sub Save_WhenTheTableIsOutOfReach_ShowsErrorAndWritesTheLog()
        Dim page = GetPage()
        Dim logLines = ReadLog().Count
        ' Renaming the table makes the page's query fail while keeping the data, which the Finally
        ' block renames back.
        Execute("ALTER TABLE histopathology_settings RENAME TO histopathology_settings_away")
        Try
            Dim response = PostSave(page, Function(row) row.With("Not stored", row.Enabled))

            Assert.Contains("ShowError('Error','Error on save');", response)
            ' Only the lines added after the count taken above are searched.
            Assert.Contains(ReadLog().Skip(logLines), Function(line) line.Contains("Method : btnSave_ServerClick") AndAlso line.Contains("histopathology_settings"))
        Finally
            Execute("ALTER TABLE histopathology_settings_away RENAME TO histopathology_settings")
        End Try
        ' Once the name is back, the table must still match the snapshot, which shows that the
        ' failed save stored nothing.
        Assert.Equal(_storedRows, ReadTable())
    End Sub

    <Fact>
    Public Sub Load_WhenTheTableIsOutOfReach_ShowsFailedToLoadAndWritesTheLog()
        Dim logLines = ReadLog().Count
        Execute("ALTER TABLE histopathology_settings RENAME TO histopathology_settings_away")
        Try
            Dim page = GetPage()

            Assert.Contains("ShowError('Error','Failed to load');", page)
            Assert.Empty(ParseRows(page))
            Assert.Contains(ReadLog().Skip(logLines), Function(line) line.Contains("Method : LoadGrid") AndAlso line.Contains("histopathology_settings"))
        Finally
            Execute("ALTER TABLE histopathology_settings_away RENAME TO histopathology_settings")
        End Try
    End Sub

    Private Function GetPage() As String
        Dim response = _client.GetAsync(PageUrl).Result
        response.EnsureSuccessStatusCode()
        Return response.Content.ReadAsStringAsync().Result
    End Function

    ''' <summary>Posts the form back as a click on Save does, each row's fields as <paramref name="edit"/> gives them.</summary>
    Private Function PostSave(page As String, edit As Func(Of SettingRow, SettingRow)) As String
        Dim fields As New List(Of KeyValuePair(Of String, String))
        ' Copies each hidden input, such as the view state, HTML-decoded because
        ' FormUrlEncodedContent encodes the values again.
        For Each hidden As Match In Regex.Matches(page, "<input type=""hidden"" name=""([^""]*)"" id=""[^""]*"" value=""([^""]*)""")
            fields.Add(New KeyValuePair(Of String, String)(hidden.Groups(1).Value, WebUtility.HtmlDecode(hidden.Groups(2).Value)))
        Next
        ' Setting __EVENTTARGET to btnSave makes the postback count as a click on Save.
        fields.RemoveAll(Function(field) field.Key = "__EVENTTARGET")
        fields.Add(New KeyValuePair(Of String, String)("__EVENTTARGET", "btnSave"))
        For Each match As Match In RowPattern.Matches(page)
            Dim row = edit(ToRow(match))
            fields.Add(New KeyValuePair(Of String, String)(match.Groups(3).Value, row.DispName))
            ' An unchecked box is left out of the form, as a browser leaves it out.
            If row.Enabled Then fields.Add(New KeyValuePair(Of String, String)(match.Groups(5).Value, "on"))
        Next
        Dim response = _client.PostAsync(PageUrl, New FormUrlEncodedContent(fields)).Result
        response.EnsureSuccessStatusCode()
        Return response.Content.ReadAsStringAsync().Result
    End Function

    Private Shared Function ParseRows(page As String) As List(Of SettingRow)
        Return RowPattern.Matches(page).Select(AddressOf ToRow).ToList()
    End Function

    Private Shared Function ToRow(match As Match) As SettingRow
        ' The names from the markup are HTML-decoded so that they compare equal to the stored
        ' text.
        Return New SettingRow(CInt(match.Groups(1).Value), WebUtility.HtmlDecode(match.Groups(2).Value),
                              WebUtility.HtmlDecode(match.Groups(4).Value), match.Groups(6).Success)
    End Function

    Private Shared Function ReadTable() As List(Of SettingRow)
        Dim rows As New List(Of SettingRow)
        Using con As New NpgsqlConnection(ConnectionString)
            con.Open()
            Using reader = New NpgsqlCommand("SELECT hp_slno, hpc_realname, hpc_dispname, hpc_status FROM histopathology_settings ORDER BY hp_slno", con).ExecuteReader()
                While reader.Read()
                    ' Any status other than N counts as enabled.
                    rows.Add(New SettingRow(reader.GetInt32(0), reader.GetString(1), reader.GetString(2), reader.GetString(3) <> "N"))
                End While
            End Using
        End Using
        Return rows
    End Function

    ''' <summary>
    ''' Opens a fresh connection for each statement and binds each (name, value) pair as a
    ''' parameter.
    ''' </summary>
    Private Shared Sub Execute(sql As String, ParamArray parameters() As (Name As String, Value As Object))
        Using con As New NpgsqlConnection(ConnectionString)
            con.Open()
            Using cmd As New NpgsqlCommand(sql, con)
                For Each parameter In parameters
                    cmd.Parameters.AddWithValue(parameter.Name, parameter.Value)
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Private Shared Function ReadLog() As String()
        ' A missing log file counts as zero lines.
        Return If(File.Exists(LogFile), File.ReadAllLines(LogFile), Array.Empty(Of String)())
    End Function

    ''' <summary>A row as the table stores it and as the page shows it.</summary>
    Private Structure SettingRow
        Public ReadOnly Slno As Integer
        Public ReadOnly RealName, DispName As String
        Public ReadOnly Enabled As Boolean

        Public Sub New(slno As Integer, realName As String, dispName As String, enabled As Boolean)
            Me.Slno = slno
            Me.RealName = realName
            Me.DispName = dispName
            Me.Enabled = enabled
        End Sub

        ''' <summary>
        ''' Returns a copy with a new display name and enabled state, keeping the serial no. and the
        ''' real name.
        ''' </summary>
        Public Function [With](dispName As String, enabled As Boolean) As SettingRow
            Return New SettingRow(Slno, RealName, dispName, enabled)
        End Function
    End Structure
End Class
