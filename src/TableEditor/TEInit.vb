' Declares the application's settings as Shared fields grouped into logger, file, control, mouse,
' display and movie sections. Each setting appears twice: a Protected Shared underscore field with
' no initializer, and a Public Shared field carrying the default value. Initialize must run to
' give the IniSetter base the ini file name and this class's type.
Imports Bradanex.Util

Namespace TableEditor
Public Class TEInit
    Inherits IniSetter

    #Region "定数"

    '-- GeneralLogger --'

    Protected Shared _Log_Level As Integer                              ' 0:Debug 1:Info 2:Warn 3:Error 4:Fatal
    Protected Shared _Log_Folder As String
    Protected Shared _Log_Name As String
    Protected Shared _Log_WithMethodName As Boolean
    Protected Shared _Log_IsHtml As Boolean

    '-- Editor - File --'

    Protected Shared _File_Editor As String                             ' ファイルを指定したエディタ起動 時 / インストールプログラム指定ファイル実行 時
    Protected Shared _File_XmlWriteMode As String
    Protected Shared _File_BinaryPlayer As String

    '-- Editor - Control --'

    Protected Shared _Ctrl_TabLen As Integer                            ' 表示上のタブスペース数
    Protected Shared _Ctrl_DblClickSpan As Double

    '-- Editor - Mouse --'

    Protected Shared _Mouse_BgWait As String


    '-- Editor - Disp0 ... Disp3 --'

    Protected Shared _Disp0_CfMaximized As Boolean                      ' MDI子フォームの最大・最小化区別（次起動時に前回の閉じた時の子状態を引き継ぐ）
    Protected Shared _Disp1_AltRowBClr As Color
    Protected Shared _Disp1_SelColBClr As Color
    Protected Shared _Disp2_Width As Integer
    Protected Shared _Disp2_CellBClr As Color
    Protected Shared _Disp2_SelRowBClr As Color
    Protected Shared _Disp3_FrClr As Color
    Protected Shared _Disp3_BkClr As Color
    Protected Shared _Disp3_B1Clr As Color
    Protected Shared _Disp3_B2Clr As Color

    '-- Editor - Movie（独自コマンド） --'

    Protected Shared _Mov_OpenConForm As Boolean                        ' 動画再生用フォーム（TEMediaPlayerForm）で再生時にコンソールフォーム再表示
    Protected Shared _Mov_OpenQueryForm As Boolean

    #End Region


    #Region "プロパティ"

    '-- GeneralLogger --'

    Public Shared Log_Level As Integer = 0
    ''' <summary>
    ''' Defaults to the folder holding the executable, so logs go beside the program unless the
    ''' setting is changed.
    ''' </summary>
    Public Shared Log_Folder As String = Application.StartupPath
    Public Shared Log_Name As String = String.Empty
    Public Shared Log_WithMethodName As Boolean = False
    Public Shared Log_IsHtml As Boolean = False

    '-- Editor - File --'

    Public Shared File_Editor As String = Environment.SystemDirectory & "\notepad.exe"
    Public Shared File_XmlWriteMode As String = "WriteSchema"
    Public Shared File_BinaryPlayer As String = String.Empty

    '-- Editor - Control --'

    Public Shared Ctrl_TabLen As Integer = 10
    Public Shared Ctrl_DblClickSpan As Double = 300

    '-- Editor - Mouse --'

    Public Shared Mouse_BgWait As String = Environment.GetEnvironmentVariable("SystemRoot") & "\Cursors\wait_m.cur"

    '-- Editor - Disp0 ... Disp3 --'

    Public Shared Disp0_CfMaximized As Boolean = False
    Public Shared Disp1_AltRowBClr As Color = Color.Gainsboro
    Public Shared Disp1_SelColBClr As Color = Color.Lavender
    Public Shared Disp2_Width As Integer = 193
    Public Shared Disp2_CellBClr As Color = Color.WhiteSmoke
    Public Shared Disp2_SelRowBClr As Color = Color.Lavender
    ''' <summary>
    ''' The four Disp3 colours are built from explicit ARGB values, each with alpha 255, so all of
    ''' them are fully opaque.
    ''' </summary>
    Public Shared Disp3_FrClr As Color = Color.FromArgb(255, 0, 0, 0)
    Public Shared Disp3_BkClr As Color = Color.FromArgb(255, 192, 192, 192)
    Public Shared Disp3_B1Clr As Color = Color.FromArgb(255, 165, 42, 42)
    Public Shared Disp3_B2Clr As Color = Color.FromArgb(255, 255, 255, 255)

    '-- Editor - Movie（独自コマンド） --' 

    Public Shared Mov_OpenConForm As Boolean = False
    Public Shared Mov_OpenQueryForm As Boolean = False

    #End Region

    ''' <summary>
    ''' Shadows hides the base class's Initialize, so this version runs only when called through
    ''' TEInit; a call made through IniSetter gets the base one.
    ''' </summary>
    Public Shared Shadows Sub Initialize()
        ' Only a file name is given here, with no folder.
        IniFile = "Casumi.ini"
        ' Type.GetType with a namespace-qualified string returns Nothing rather than throwing when
        ' no such type is found, so this string must be kept in step with the class's full name if
        ' the class or its namespace is renamed.
        ClassType = Type.GetType("Bradanex.TableEditor.TEInit")
    End Sub

End Class
End Namespace
