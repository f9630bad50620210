''' <summary>
''' What every screen shares: the program and organization info, paths, status bar updates, the start,
''' and small helpers for strings, lists and controls.
''' </summary>
Partial Module ModCommon

    ''' <summary>One word of a parsed text: Word (upper case, no punctuation), Bef/Aft the characters around it.</summary>
    Public Structure StructParse
        Public Word As String
        Public WordxKey As Integer
        Public Posi As Integer
        Public PosiRaw As Integer
        Public Bef As String
        Public Aft As String
    End Structure


#Region "SECTION PROGRAM AND ORGANIZATION"
    Public Enum EnumProgId
        StudyPro
    End Enum

    ''' <summary>The organizations; ProgInfo.Orgcodes lists those this program offers.</summary>
    Public Enum EnumOrgcodex
        None
        BBT
        BBB
        AG
        UPCJR
        UPCSR
        AACS
        MACSA
        OVBQ
        BQF
        CMA
        FM
        NAZ
        CYRAREX
        MILEDEX
        QUANENIX
        SYSAFEN
        TORTARIA
        ZALDANIA
    End Enum

    Public Structure StructProgInfo
        Public Id As EnumProgId
        ''' <summary>The organization codes offered, "/A/B/C/".</summary>
        Public Orgcodes As String
    End Structure

    Public ProgInfo As StructProgInfo

    ''' <summary>The organization chosen by the user (FrmUser); it steers lists, options and screens.</summary>
    Public Class ModInfo
        Public Shared Orgcodex As EnumOrgcodex
    End Class

    Public DevelopmentMode As Boolean
    Public AdminMode As Boolean
    ''' <summary>No licence can be confirmed here, so the program always runs as the demo.</summary>
    Public Const DemoMode As Boolean = True
    ''' <summary>The last chapter the demo shows in the reader.</summary>
    Public Const DemoChapterMax As Integer = 4

    Public Function OrgcodexIn(ParamArray Orgcodexs() As EnumOrgcodex) As Boolean
        Return Array.IndexOf(Orgcodexs, ModInfo.Orgcodex) >= 0
    End Function

    Public Function OrgcodexNotIn(ParamArray Orgcodexs() As EnumOrgcodex) As Boolean
        Return Not OrgcodexIn(Orgcodexs)
    End Function

    Public Function ProgTitle() As String
        Return ProgInfo.Id.ToString
    End Function

    ''' <summary>A data file's name for the chosen organization: Sq gives "Sq-BBT".</summary>
    Public Function FileWithOrgcode(File As String) As String
        Return File & "-" & ModInfo.Orgcodex.ToString
    End Function
#End Region

#Region "SECTION PATHS AND FILES"
    Public Enum EnumExt
        txt
        datadb
        cardsdb
    End Enum

    Public PathAppData As String
    Public PathAppDataSettings As String
    Public PathProgFiles As String

    Public Function ExtWithDot(Ext As EnumExt) As String
        Return "." & Ext.ToString
    End Function

    ''' <summary>
    ''' Sets the paths and makes the program's folders. The AppData folder can be moved with the
    ''' STUDYPRO_APPDATA environment variable (the tests use it).
    ''' </summary>
    Public Sub CommonStart(DevelopmentModeIn As Boolean, TraceLevel As Integer, Company As String, Product As String, Version As String)
        DevelopmentMode = DevelopmentModeIn
        PathProgFiles = IO.Path.GetDirectoryName(GetType(ModCommon).Assembly.Location)
        PathAppData = Environment.GetEnvironmentVariable("STUDYPRO_APPDATA")
        If String.IsNullOrEmpty(PathAppData) Then
            PathAppData = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData),
                                          If(Company = "", "StudyPro", Company))
        End If
        PathAppDataSettings = PathAppData & "\Settings"
        My.Computer.FileSystem.CreateDirectory(PathAppDataSettings)
    End Sub
#End Region

#Region "SECTION STATUS BAR"
    Public Enum EnumMessage
        Ready = 0
        Update = 1
        Search = 2
        Printing = 3
        Proofing = 4
        Downloading = 5
        Uploading = 6
    End Enum

    ''' <summary>Passed to UpdateMessage: the message that goes with the cursor.</summary>
    Public Enum EnumCursor
        Default_ = EnumMessage.Ready
        Progress = EnumMessage.Update
    End Enum

    Public Enum EnumMessageAction
        ShowReady = EnumMessage.Ready
        ShowUpdate = EnumMessage.Update
    End Enum

    Public ProgressCanceled As Boolean

    ''' <summary>A message's text: a number is one of EnumMessage's messages, anything else is shown as it is.</summary>
    Public Function MessageText(Message As String) As String
        Dim Code As Integer
        If Not Integer.TryParse(Message, Code) Then Return Message
        Select Case CType(Code, EnumMessage)
            Case EnumMessage.Ready : Return "Ready"
            Case EnumMessage.Update : Return "Updating..."
            Case EnumMessage.Search : Return "Searching..."
            Case EnumMessage.Printing : Return "Printing..."
            Case EnumMessage.Proofing : Return "Proofing..."
            Case EnumMessage.Downloading : Return "Downloading..."
            Case EnumMessage.Uploading : Return "Uploading..."
        End Select
        Return Message
    End Function

    ''' <summary>Shows a message in the main window's status bar, with a beep when asked.</summary>
    Public Sub UpdateMessage(Show As Boolean, Message As String, BeepFlag As Boolean)
        If BeepFlag Then Beep()
        If Show AndAlso FrmMdiActive() Then
            My.Forms.FrmMdi.LabStatusMessage.Text = MessageText(Message)
            My.Forms.FrmMdi.StatusStripMain.Refresh()
        End If
    End Sub

    ''' <summary>Drives the status bar's progress bar; a Max of 0 hides it.</summary>
    Public Sub UpdateProgress(Show As Boolean, Value As Long, Max As Long, Message As String)
        If Not (Show AndAlso FrmMdiActive()) Then Exit Sub
        With My.Forms.FrmMdi.PrgStatus
            .Visible = Max > 0
            If Max > 0 Then
                .Maximum = CInt(Max)
                .Value = CInt(Math.Min(Math.Max(Value, 0), Max))
            End If
        End With
        If Message <> "" Then My.Forms.FrmMdi.LabStatusMessage.Text = MessageText(Message)
        My.Forms.FrmMdi.StatusStripMain.Refresh()
    End Sub

    Public Sub UpdateCursor(Show As Boolean, CursorIn As Cursor)
        If Show Then Cursor.Current = CursorIn
        If Show AndAlso FrmMdiActive() Then My.Forms.FrmMdi.Cursor = CursorIn
    End Sub

    Private Function FrmMdiActive() As Boolean
        Return My.Application.OpenForms.OfType(Of FrmMdi).Any()
    End Function
#End Region

#Region "SECTION START"
    ''' <summary>Reports an error in a message box, with where it happened when the exception settings ask.</summary>
    Public Sub ExceptionHandler(Ex As Exception)
        Dim Where As String = If(ModSettings.SettingsException(0, ModSettings.EnumSettingsException.StackTrace).Bool, vbCrLf & vbCrLf & Ex.StackTrace, "")
        MessageBox.Show(Ex.Message & Where, ProgTitle() & " Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Splash As FrmSplash

    Public Sub SplashShow()
        Splash = New FrmSplash
        Splash.Show()
        Splash.Refresh()
    End Sub

    Public Sub SplashClose()
        If Splash IsNot Nothing Then Splash.Close() : Splash = Nothing
    End Sub

    ''' <summary>The user's organization, saved by UserCheck: slot 0 holds it.</summary>
    Public SettingsUser(0, 0) As ModSettingsFile.StructSettings

    ''' <summary>
    ''' Sets ModInfo.Orgcodex from the saved choice; on the first start (or when Ask) the user picks the
    ''' organization and division in FrmUserIn, and the choice is saved.
    ''' </summary>
    Public Sub UserCheck(FrmUserIn As Form, Ask As Boolean)
        Dim UserFile As String = PathAppDataSettings & "\User" & ExtWithDot(EnumExt.txt)
        ModSettingsFile.SettingsField(0, SettingsUser, 0, ModSettingsFile.EnumSettingsType.Str, "")
        ModSettingsFile.SettingsRead(0, UserFile, SettingsUser)
        Dim Orgcodex As EnumOrgcodex
        If Ask OrElse Not [Enum].TryParse(SettingsUser(0, 0).Str, Orgcodex) OrElse Orgcodex = EnumOrgcodex.None Then
            If FrmUserIn.ShowDialog() <> DialogResult.OK Then End
            ModSettingsFile.SettingsSave(0, UserFile, SettingsUser)
            ModSettingsFile.SettingsSave(0, ModSettings.SettingsGlobalFile, ModSettings.SettingsGlobal)
            [Enum].TryParse(SettingsUser(0, 0).Str, Orgcodex)
        End If
        ModInfo.Orgcodex = Orgcodex
    End Sub

    ''' <summary>Ad service stand-in: this build shows no ads.</summary>
    Public Sub AdShow()
    End Sub
#End Region

#Region "SECTION FORMS"
    ''' <summary>
    ''' Readies a form: its icon, its title and the look of its ButtonEx buttons (PanBar, a dialog's
    ''' button bar, is laid out by the designer). Buttons (one or an array) are the dialog's buttons:
    ''' the one whose DialogResult is Cancel cancels, the others close it with OK.
    ''' </summary>
    Public Sub FrmInit(Frm As Form, Img As Image, Title As String, Optional PanBar As Panel = Nothing, Optional Buttons As Object = Nothing)
        If Img IsNot Nothing Then Frm.Icon = Icon.FromHandle(New Bitmap(Img, 16, 16).GetHicon)
        If Title <> "" Then Frm.Text = Title
        ButtonExInit(Frm)
        If Buttons Is Nothing Then Exit Sub
        For Each Button As Button In If(TypeOf Buttons Is Button, {CType(Buttons, Button)}, CType(Buttons, Button()))
            If Button.DialogResult = DialogResult.Cancel Then
                Frm.CancelButton = Button
            Else
                Button.DialogResult = DialogResult.OK
                Frm.AcceptButton = Button
            End If
        Next
    End Sub

    ''' <summary>Gives the ButtonEx buttons of the form (or control) the hand cursor.</summary>
    Public Sub ButtonExInit(Parent As Control)
        For Each Control As Control In Parent.Controls
            If TypeOf Control Is ButtonEx Then
                Control.Cursor = Cursors.Hand
            ElseIf Control.HasChildren Then
                ButtonExInit(Control)
            End If
        Next
    End Sub
#End Region

End Module
