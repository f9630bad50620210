''' <summary>
''' Starts the program's shared state once for the tests as My.Application's Startup does, with the
''' settings in a fresh folder and BBT as the saved organization.
''' </summary>
Public Class TestStart
    Private Shared Started As Boolean

    Private Shared ReadOnly Lock As New Object

    Public Shared Sub Start()
        SyncLock Lock
            If Not Started Then Begin()
            Started = True
        End SyncLock
    End Sub

    ''' <summary>
    ''' Runs Act on this thread. If it has not returned after Seconds, Unstick is called from another
    ''' thread to let it end, so a loop that never ends fails its test instead of hanging the run.
    ''' True when Unstick was needed.
    ''' </summary>
    Public Shared Function Stuck(Act As Action, Unstick As Action, Optional Seconds As Integer = 10) As Boolean
        Dim Fired As Boolean
        Using Watch As New Threading.Timer(Sub(State)
                                               Fired = True
                                               Unstick()
                                           End Sub, Nothing, Seconds * 1000, Threading.Timeout.Infinite)
            Act()
        End Using
        Return Fired
    End Function

    Private Shared Sub Begin()
        Dim AppData As String = Path.Combine(Path.GetTempPath(), "StudyProTests-" & Guid.NewGuid.ToString("N"))
        Environment.SetEnvironmentVariable("STUDYPRO_APPDATA", AppData)
        AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() If Directory.Exists(AppData) Then Directory.Delete(AppData, True)
        ProgInfo.Id = EnumProgId.StudyPro
        ProgInfo.Orgcodes = "/BBT/AG/UPCJR/UPCSR/AACS/MACSA/OVBQ/BQF/CMA/FM/NAZ/"
        CommonStart(False, 0, "", "", "")
        ModInfo.Orgcodex = EnumOrgcodex.BBT
        SettingsLocalInit()
        SettingsStart()
        TextStart()
    End Sub
End Class
