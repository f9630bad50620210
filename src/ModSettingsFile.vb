''' <summary>Settings kept in plain text files, one value a line, read back as they were written.</summary>
Module ModSettingsFile

    Public Enum EnumSettingsType
        None
        Bool
        Int
        Str
        Font
        Color
    End Enum

    Public Structure StructSettings
        Public Type As EnumSettingsType
        Public Bool As Boolean
        Public Int As Integer
        Public Str As String
        Public Font As Font
        Public Color As Color
    End Structure

    Private ReadOnly Invariant As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture

    ''' <summary>Sets the type of slot Col of row Row and gives it its default Value.</summary>
    Public Sub SettingsField(Row As Integer, Settings(,) As StructSettings, Col As Integer, Type As EnumSettingsType, Value As Object)
        Settings(Row, Col).Type = Type
        Select Case Type
            Case EnumSettingsType.Bool : Settings(Row, Col).Bool = CBool(Value)
            Case EnumSettingsType.Int : Settings(Row, Col).Int = CInt(Value)
            Case EnumSettingsType.Str : Settings(Row, Col).Str = CStr(Value)
            Case EnumSettingsType.Font : Settings(Row, Col).Font = CType(Value, Font)
            Case EnumSettingsType.Color : Settings(Row, Col).Color = CType(Value, Color)
        End Select
    End Sub

    ''' <summary>
    ''' Writes row Row to File, one line a slot in slot order, each as its type says (a slot with no
    ''' type gets an empty line): Bool True/False, Int, Str as it is, Font "name;size;style", Color its
    ''' name or its ARGB in hex.
    ''' </summary>
    Public Sub SettingsSave(Row As Integer, File As String, Settings(,) As StructSettings)
        Dim Lines As New List(Of String)
        For Col As Integer = 0 To Settings.GetUpperBound(1)
            With Settings(Row, Col)
                Select Case .Type
                    Case EnumSettingsType.Bool : Lines.Add(.Bool.ToString)
                    Case EnumSettingsType.Int : Lines.Add(.Int.ToString(Invariant))
                    Case EnumSettingsType.Str : Lines.Add(.Str)
                    Case EnumSettingsType.Font
                        Lines.Add(.Font.Name & ";" & .Font.Size.ToString("R", Invariant) & ";" & CInt(.Font.Style).ToString)
                    Case EnumSettingsType.Color
                        Lines.Add(If(.Color.IsNamedColor, .Color.Name, .Color.ToArgb.ToString("X8")))
                    Case Else : Lines.Add("")
                End Select
            End With
        Next
        IO.File.WriteAllLines(File, Lines)
    End Sub

    ''' <summary>
    ''' Reads row Row back from File as SettingsSave wrote it. A missing file, or a line that is
    ''' missing or does not read as its slot's type, leaves that slot's default.
    ''' </summary>
    Public Sub SettingsRead(Row As Integer, File As String, Settings(,) As StructSettings)
        If Not IO.File.Exists(File) Then Exit Sub
        Dim Lines() As String = IO.File.ReadAllLines(File)
        For Col As Integer = 0 To Math.Min(Settings.GetUpperBound(1), Lines.Length - 1)
            Dim Line As String = Lines(Col)
            With Settings(Row, Col)
                Select Case .Type
                    Case EnumSettingsType.Bool
                        Dim Bool As Boolean
                        If Boolean.TryParse(Line, Bool) Then .Bool = Bool
                    Case EnumSettingsType.Int
                        Dim Int As Integer
                        If Integer.TryParse(Line, Globalization.NumberStyles.Integer, Invariant, Int) Then .Int = Int
                    Case EnumSettingsType.Str : .Str = Line
                    Case EnumSettingsType.Font
                        Dim Parts() As String = Line.Split(";"c)
                        Dim Size As Single, Style As Integer
                        If Parts.Length = 3 AndAlso Single.TryParse(Parts(1), Globalization.NumberStyles.Float, Invariant, Size) AndAlso Integer.TryParse(Parts(2), Style) Then
                            .Font = New Font(Parts(0), Size, CType(Style, FontStyle))
                        End If
                    Case EnumSettingsType.Color
                        Dim Argb As Integer
                        If Line.Length = 8 AndAlso Integer.TryParse(Line, Globalization.NumberStyles.HexNumber, Invariant, Argb) Then
                            .Color = Color.FromArgb(Argb)
                        ElseIf Line <> "" Then
                            .Color = Color.FromName(Line)
                        End If
                End Select
            End With
        Next
    End Sub

End Module
