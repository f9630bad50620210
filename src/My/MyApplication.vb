' Handles the application framework's start-up and crash events. Start-up sets the program
' identity, loads exception and local settings, and shows a splash screen while the user is
' checked and the data folder and SQLite database are prepared. It then closes the splash and
' shows an ad. An unhandled exception goes to a shared handler, and then the application ends.
Namespace My
    
    Partial Friend Class MyApplication
        
        Private Sub MyapplicationStartup(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            ProgInfo.Id = EnumProgId.StudyPro
            ProgInfo.Orgcodes = "/BBT/AG/UPCJR/UPCSR/AACS/MACSA/OVBQ/BQF/CMA/FM/NAZ/"
            CommonStart(False, 0, "", "", "")
      
            SettingsExceptionInit()
            SettingsRead(0, SettingsExceptionFile, SettingsException)
            SettingsLocalInit()
            SettingsRead(0, SettingsLocalFile, SettingsLocal)
            SettingsStart()
            SplashShow()
            UserCheck(My.Forms.FrmUser, False)
     
            PathStudyPro = PathAppData & "\Study-Pro"
            ' CreateDirectory leaves an existing folder as it is, so this line does no harm on
            ' later runs.
            My.Computer.FileSystem.CreateDirectory(PathStudyPro)

            ' This argument is True only for the BBT org code when not in development mode.
            SQLiteDbControlCheck(FileDriver("", False), "", PathProgFiles & "\" & FileWithOrgcode("Sq") & ExtWithDot(EnumExt.datadb), OrgcodexIn(EnumOrgcodex.BBT) And DevelopmentMode = False, True, True, Nothing, "", "")
            TextStart()
            SplashClose()
            AdShow()
        End Sub
        
        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            ExceptionHandler(e.Exception)
            ' Setting ExitApplication to True makes the framework close the application once this
            ' handler returns.
            e.ExitApplication = True
        End Sub
    End Class
End Namespace
