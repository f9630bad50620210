''' <summary>
''' SQLite helpers over System.Data.SQLite. Values always go in as parameters. Every database the program
''' makes or checks holds a Control table with one row: ControlDriver, the driver (ModSt.FileDriver) it
''' belongs to, and ControlVersion (the data files add ControlTitle).
''' </summary>
Module ModSql

    ''' <summary>The file's path as the native library needs it: "\" is the program's separator everywhere.</summary>
    Private Function SqlPath(File As String) As String
        Return File.Replace("\"c, IO.Path.DirectorySeparatorChar)
    End Function

    ''' <summary>An open connection to File (a new, empty database when the file does not exist).</summary>
    Public Function SQLiteConn(File As String) As SQLiteConnection
        Dim Builder As New SQLiteConnectionStringBuilder With {.DataSource = SqlPath(File)}
        Dim Conn As New SQLiteConnection(Builder.ConnectionString)
        Conn.Open()
        Return Conn
    End Function

    ''' <summary>
    ''' A reader over Sql. A Count of -1 asks for the number of rows Sql returns, set before reading.
    ''' </summary>
    Public Function SQLiteDr(Conn As SQLiteConnection, Sql As String, Optional ByRef Count As Integer = 0) As SQLiteDataReader
        If Count = -1 Then
            Using Cmd As New SQLiteCommand("SELECT COUNT(*) FROM (" & Sql & ")", Conn)
                Count = CInt(Cmd.ExecuteScalar())
            End Using
        End If
        Return New SQLiteCommand(Sql, Conn).ExecuteReader()
    End Function

    ''' <summary>
    ''' A command writing one row of Table with a parameter "@Field" for each of Fields: an INSERT when
    ''' Init (a new file), else an UPDATE of the rows Where selects (all rows when Where is "").
    ''' </summary>
    Public Function SQLiteParm(Conn As SQLiteConnection, Table As String, Fields() As String, Where As String, Init As Boolean) As SQLiteCommand
        Dim Sql As String
        If Init Then
            Sql = "INSERT INTO " & Table & " (" & String.Join(", ", Fields) & ") VALUES (@" & String.Join(", @", Fields) & ")"
        Else
            Sql = "UPDATE " & Table & " SET " & String.Join(", ", Fields.Select(Function(Field) Field & "=@" & Field)) & SqlWhere(Where)
        End If
        Dim Cmd As New SQLiteCommand(Sql, Conn)
        For Each Field As String In Fields
            Cmd.Parameters.Add(New SQLiteParameter("@" & Field))
        Next
        Return Cmd
    End Function

    ''' <summary>Runs each of SqlCmds on File in one transaction.</summary>
    Public Sub SQLiteCmd(File As String, SqlCmds As List(Of String))
        Using Conn As SQLiteConnection = SQLiteConn(File)
            SQLiteCmdBegin(Conn)
            For Each Sql As String In SqlCmds
                SQLiteExecute(Conn, Sql)
            Next
            SQLiteCmdCommit(Conn)
        End Using
    End Sub

    Public Sub SQLiteCmdBegin(Conn As SQLiteConnection)
        SQLiteExecute(Conn, "BEGIN")
    End Sub

    Public Sub SQLiteCmdCommit(Conn As SQLiteConnection)
        SQLiteExecute(Conn, "COMMIT")
    End Sub

    Private Sub SQLiteExecute(Conn As SQLiteConnection, Sql As String, ParamArray Values() As Object)
        Using Cmd As New SQLiteCommand(Sql, Conn)
            For Each Value As Object In Values
                Cmd.Parameters.Add(New SQLiteParameter With {.Value = Value})
            Next
            Cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Makes File (with the extension Ext) a new, empty database holding only its Control row: Driver and
    ''' Version. An existing file of that name is replaced.
    ''' </summary>
    Public Sub SQLiteCreate(Driver As String, File As String, Ext As EnumExt, Version As String)
        File = IO.Path.ChangeExtension(SqlPath(File), ExtWithDot(Ext))
        SQLiteConnection.CreateFile(File)
        Using Conn As SQLiteConnection = SQLiteConn(File)
            SQLiteExecute(Conn, "CREATE TABLE Control (ControlDriver TEXT, ControlVersion TEXT)")
            SQLiteExecute(Conn, "INSERT INTO Control (ControlDriver, ControlVersion) VALUES (?, ?)", Driver.Trim, Version)
        End Using
    End Sub

    ''' <summary>
    ''' True when File is a SQLite database whose Control row names Driver (and Version, unless Version
    ''' is ""). A failure is reported in a message box (owner Owner, Title and Text, or the program's
    ''' title and a message naming the file) when Message is set, unless the file is simply missing and
    ''' not Required; Abort then ends the program.
    ''' </summary>
    Public Function SQLiteDbControlCheck(Driver As String, Version As String, File As String, Required As Boolean, Message As Boolean, Abort As Boolean, Owner As IWin32Window, Title As String, Text As String) As Boolean
        Dim Exists As Boolean = IO.File.Exists(SqlPath(File))
        Dim Ok As Boolean = False
        If Exists Then
            Try
                Using Conn As SQLiteConnection = SQLiteConn(File)
                    Using Dr As SQLiteDataReader = SQLiteDr(Conn, "SELECT ControlDriver, ControlVersion FROM Control")
                        If Dr.Read() Then
                            Ok = SqlGetValueStr(Dr, "ControlDriver").Trim = Driver.Trim AndAlso
                                 (Version = "" OrElse SqlGetValueStr(Dr, "ControlVersion") = Version)
                        End If
                    End Using
                End Using
            Catch Ex As SQLiteException
                ' Not a database, or one without a Control table.
            End Try
        End If
        If Not Ok AndAlso (Exists OrElse Required) Then
            If Message Then
                MessageBox.Show(Owner, If(Text = "", File & vbCrLf & "is missing or is not a " & Driver.Trim & " database.", Text),
                                If(Title = "", ProgTitle(), Title), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            If Abort Then End
        End If
        Return Ok
    End Function

    ''' <summary>The integer in Column of the reader's row; NULL gives 0.</summary>
    Public Function SqlGetValueInt(Dr As SQLiteDataReader, Column As String) As Long
        Dim Value As Object = Dr(Column)
        Return If(IsDBNull(Value), 0L, Convert.ToInt64(Value))
    End Function

    ''' <summary>The text in Column of the reader's row; NULL gives "".</summary>
    Public Function SqlGetValueStr(Dr As SQLiteDataReader, Column As String) As String
        Dim Value As Object = Dr(Column)
        Return If(IsDBNull(Value), "", Convert.ToString(Value))
    End Function

    ''' <summary>" WHERE Condition", or "" when there is no condition.</summary>
    Public Function SqlWhere(Condition As String) As String
        Return If(String.IsNullOrEmpty(Condition), "", " WHERE " & Condition)
    End Function

End Module
