' Sets up the application framework, makes TEParentForm the main form and ends the program when
' that form closes. At startup it initializes TEInit, reads INI values, configures ComUtil
' logging, logs the loaded settings and loads the background-wait cursor.
Option Strict On
Option Explicit On

Imports Bradanex.TableEditor

Namespace My
    
    Partial Friend Class MyApplication
        
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = false
            Me.EnableVisualStyles = true
            Me.SaveMySettingsOnExit = true
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub
        
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Bradanex.TableEditor.TEParentForm
        End Sub

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            ' Startup is raised before OnCreateMainForm, so settings are loaded before the main
            ' form is built.
            SetInit()
        End Sub

        Private Shared Sub SetInit()
            TEInit.Initialize()
            Bradanex.Util.IniSetter.ReadInitVals()
            ' These are copied before the WriteLog call below, so that entry already uses these
            ' settings.
            Bradanex.Util.ComUtil.LogLevel = TEInit.Log_Level
            Bradanex.Util.ComUtil.LogFolder = TEInit.Log_Folder
            Bradanex.Util.ComUtil.LogWithMethodName = TEInit.Log_WithMethodName
            Bradanex.Util.ComUtil.LogIsHtml = TEInit.Log_IsHtml
            Bradanex.Util.ComUtil.WriteLog(Bradanex.Util.IniSetter.ToString(), 2)
            ' If the cursor cannot be loaded, the error is ignored and Cursor_BgWait keeps its
            ' previous value.
            Try
                TEUtil.Cursor_BgWait = New Cursor(TEInit.Mouse_BgWait)
            Catch ex As Exception
            End Try
        End Sub
    End Class
End Namespace
