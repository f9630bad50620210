''' <summary>
''' Tests settings-file round trips and the SQLite helpers, using files in a temporary folder of
''' each test instance that Dispose deletes afterwards. The settings tests fill a StructSettings
''' grid with SettingsField, then write it with SettingsSave or fill it from the file with
''' SettingsRead, and compare the fields. The database tests create a file with SQLiteCreate, then
''' build commands and readers on one connection.
''' </summary>
Public Class SettingsTests
    Implements IDisposable

    ''' <summary>
    ''' The GUID suffix gives each test instance its own folder, so test instances do not share
    ''' files.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "StudyProSettingsTests-" & Guid.NewGuid.ToString("N"))

    ''' <summary>
    ''' Creates the folder only when a test asks for a file, which is why Dispose checks that it
    ''' exists.
    ''' </summary>
    Private Function TempFile(Name As String) As String
        Directory.CreateDirectory(Folder)
        Return Path.Combine(Folder, Name)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The recursive delete removes every settings or database file the test left in the
        ' folder.
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Public Sub SettingsWrittenAreReadBackAsWritten()
        Dim File As String = TempFile("Settings.txt")
        Dim Saved(0, 5) As StructSettings
        SettingsField(0, Saved, 0, EnumSettingsType.Bool, True)
        SettingsField(0, Saved, 1, EnumSettingsType.Int, -42)
        ' The backslashes and the space must come back unchanged.
        SettingsField(0, Saved, 2, EnumSettingsType.Str, "C:\Sounds\right one.wav")
        SettingsField(0, Saved, 4, EnumSettingsType.Font, New Font(FontFamily.GenericSerif, 15.5F, FontStyle.Bold Or FontStyle.Italic))
        ' Alpha 128 checks that transparency is kept as well as the RGB values.
        SettingsField(0, Saved, 5, EnumSettingsType.Color, Color.FromArgb(128, 10, 20, 30))
        SettingsSave(0, File, Saved)

        ' Read starts with different values of the same types, so each assert passes only if
        ' SettingsRead took the value from the file.
        Dim Read(0, 5) As StructSettings
        SettingsField(0, Read, 0, EnumSettingsType.Bool, False)
        SettingsField(0, Read, 1, EnumSettingsType.Int, 0)
        SettingsField(0, Read, 2, EnumSettingsType.Str, "")
        SettingsField(0, Read, 4, EnumSettingsType.Font, New Font(FontFamily.GenericSansSerif, 8))
        SettingsField(0, Read, 5, EnumSettingsType.Color, Color.Black)
        SettingsRead(0, File, Read)

        Assert.True(Read(0, 0).Bool)
        Assert.Equal(-42, Read(0, 1).Int)
        Assert.Equal("C:\Sounds\right one.wav", Read(0, 2).Str)
        Assert.Equal(Saved(0, 4).Font.Name, Read(0, 4).Font.Name)
        Assert.Equal(15.5F, Read(0, 4).Font.Size)
        Assert.Equal(FontStyle.Bold Or FontStyle.Italic, Read(0, 4).Font.Style)
        ' ToArgb compares only the packed colour value, because Color equality also compares
        ' named-colour state.
        Assert.Equal(Color.FromArgb(128, 10, 20, 30).ToArgb, Read(0, 5).Color.ToArgb)
    End Sub

    <Fact>
    Public Sub MissingSettingsFileLeavesTheDefaults()
        TestStart.Start()
        Dim Settings(0, 1) As StructSettings
        SettingsField(0, Settings, 0, EnumSettingsType.Color, Color.Teal)
        SettingsField(0, Settings, 1, EnumSettingsType.Int, 7)
        ' TempFile creates the folder but not None.txt, so the settings file is missing.
        SettingsRead(0, TempFile("None.txt"), Settings)
        Assert.Equal(Color.Teal, Settings(0, 0).Color)
        Assert.Equal(7, Settings(0, 1).Int)
    End Sub

    <Fact>
    Public Sub ControlCheckRefusesAFileThatIsNotADatabase()
        ' This name follows the same ~-separated pattern as the real database below, so the two
        ' checks differ in what the file contains.
        Dim NotDb As String = TempFile("Text~Keywords~Drv.cardsdb")
        File.WriteAllText(NotDb, "This is plain text, not a database.")
        Assert.False(SQLiteDbControlCheck("Drv", "", NotDb, False, False, False, Nothing, "", ""))

        Dim Db As String = TempFile("Deck~Keywords~Drv.cardsdb")
        SQLiteCreate("Drv", Db, EnumExt.cardsdb, "")
        Assert.True(SQLiteDbControlCheck("Drv", "", Db, False, False, False, Nothing, "", ""))
        ' It is the same valid database, but a first argument other than the one given to
        ' SQLiteCreate makes the check fail.
        Assert.False(SQLiteDbControlCheck("Other", "", Db, False, False, False, Nothing, "", ""))
    End Sub

    <Fact>
    Public Sub ParmInsertsThenUpdatesByWhere()
        Dim Db As String = TempFile("Rows.cardsdb")
        SQLiteCreate("Drv", Db, EnumExt.cardsdb, "")
        SQLiteCmd(Db, New List(Of String) From {"CREATE TABLE Data (DataKey INTEGER, DataText TEXT NULL)"})
        Using Conn As SQLiteConnection = SQLiteConn(Db)
            ' With True the command inserts rows. The later call with False builds an update
            ' limited by the where clause. Both use parameters named @ plus the column name.
            Dim Cmd As SQLiteCommand = SQLiteParm(Conn, "Data", {"DataKey", "DataText"}, "DataKey=@DataKey", True)
            For Key As Integer = 1 To 3
                ' The apostrophe goes in as a parameter value, so it needs no quoting.
                Cmd.Parameters("@DataKey").Value = Key : Cmd.Parameters("@DataText").Value = "it's " & Key : Cmd.ExecuteNonQuery()
            Next
            Cmd = SQLiteParm(Conn, "Data", {"DataKey", "DataText"}, "DataKey=@DataKey", False)
            ' Only the row with key 2 changes. Keys 1 and 3 keep their inserted texts.
            Cmd.Parameters("@DataKey").Value = 2 : Cmd.Parameters("@DataText").Value = "two" : Cmd.ExecuteNonQuery()

            ' Starting at -1 shows that SQLiteDr set Count, here to the 3 rows.
            Dim Count As Integer = -1
            Dim Texts As New List(Of String)
            Using Dr As SQLiteDataReader = SQLiteDr(Conn, "SELECT * FROM Data ORDER BY DataKey", Count)
                Do While Dr.Read : Texts.Add(SqlGetValueStr(Dr, "DataText")) : Loop
            End Using
            Assert.Equal(3, Count)
            Assert.Equal({"it's 1", "two", "it's 3"}, Texts.ToArray)
        End Using
    End Sub

End Class
