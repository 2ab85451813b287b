Imports System.IO
Imports System.Reflection
Imports Bradanex.TableEditor
Imports Bradanex.Util

''' <summary>
''' A temporary working folder for the program's settings files; the settings of TEInit and the log
''' level are put back afterwards.
''' </summary>
Friend Class SettingsScope
    Implements IDisposable

    ''' <summary>
    ''' A GUID in the folder name keeps every scope's files apart from other runs.
    ''' </summary>
    Friend ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "bradanex-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly eOldFolder As String = Environment.CurrentDirectory
    ''' <summary>
    ''' All public static fields of TEInit are saved at construction so Dispose can write them back
    ''' and settings read by one test don't reach the next.
    ''' </summary>
    Private ReadOnly eFields As FieldInfo() = GetType(TEInit).GetFields(BindingFlags.Public Or BindingFlags.Static)
    Private ReadOnly eValues As Object() = Array.ConvertAll(eFields, Function(f) f.GetValue(Nothing))

    Friend Sub New(ByVal ParamArray iniLines() As String)
        Directory.CreateDirectory(Folder)
        ' The settings file is written by relative name, so it lands in the new folder; with no
        ' lines nothing is written, which gives the missing-file case.
        Environment.CurrentDirectory = Folder
        If iniLines.Length > 0 Then File.WriteAllLines("Casumi.ini", iniLines)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For i As Integer = 0 To eFields.Length - 1
            eFields(i).SetValue(Nothing, eValues(i))
        Next
        ' The log level lives separately in ComUtil, so it is restored from TEInit after the
        ' fields.
        ComUtil.LogLevel = TEInit.Log_Level
        ' The old working folder is restored before the temporary one is deleted.
        Environment.CurrentDirectory = eOldFolder
        Directory.Delete(Folder, True)
    End Sub
End Class

''' <summary>The settings file and the log.</summary>
Public Class SettingsTests

    <Fact>
    Public Sub EachValueReplacesTheDefaultOfItsNameAndABadValueKeepsIt()
        ' Lines starting with ";" and empty lines are skipped, and each key under [Section] sets
        ' the TEInit field Section_Key. "Width=wide" can't be read, and "CellBClr" takes a named
        ' color while "AltRowBClr" takes ARGB numbers.
        Using New SettingsScope("; settings", "[Ctrl]", "TabLen = 4", "DblClickSpan=150.5", "", "[Mov]", "OpenConForm=True",
                                "[File]", "XmlWriteMode=IgnoreSchema", "; Editor=none", "[Disp1]", "AltRowBClr=255, 1, 2, 3",
                                "[Disp2]", "Width=wide", "CellBClr=Lavender")
            ' Initialize sets the defaults first, which ReadInitVals then replaces.
            TEInit.Initialize()
            IniSetter.ReadInitVals()
            Assert.Equal(4, TEInit.Ctrl_TabLen)
            Assert.Equal(150.5, TEInit.Ctrl_DblClickSpan)
            Assert.True(TEInit.Mov_OpenConForm)
            Assert.Equal("IgnoreSchema", TEInit.File_XmlWriteMode)
            Assert.Equal(Color.FromArgb(255, 1, 2, 3), TEInit.Disp1_AltRowBClr)
            Assert.Equal(Color.Lavender, TEInit.Disp2_CellBClr)
            Assert.Equal(193, TEInit.Disp2_Width)
            ' Disp1_SelColBClr is not in the file and keeps its default.
            Assert.Equal(Color.Lavender, TEInit.Disp1_SelColBClr)
            ' The Editor line is commented out, so the default editor path is kept.
            Assert.EndsWith("notepad.exe", TEInit.File_Editor)
            ' ToString lists every value as Name=value, one per line.
            Assert.Contains("Ctrl_TabLen=4" & Environment.NewLine, IniSetter.ToString())

            ' Mov_OpenConForm opens the connection dialog when the main window opens.
            Dim opened As Boolean = False
            OnDialog(Of TESetupConForm)(Sub(f)
                                            opened = True
                                            f.eBtn_Cancel.PerformClick()
                                        End Sub)
            Dim parent As New TEParentForm()
            parent.Show()
            parent.Close()
            Assert.True(opened)
        End Using
    End Sub

    <Fact>
    Public Sub MissingFilesKeepTheDefaultsAndAnEmptyConnectionList()
        Using New SettingsScope()
            TEInit.Initialize()
            IniSetter.ReadInitVals()
            ' With no settings file, 10 is the default.
            Assert.Equal(10, TEInit.Ctrl_TabLen)
            Dim form As New TESetupConForm()
            Assert.Equal(0, form.eCmb_ConName.Items.Count)
            Assert.Equal("yyyy/MM/dd HH:mm:ss", form.eTbx_DateFormat.Text)
        End Using
    End Sub

    <Fact>
    Public Sub LogHasTheStartLineAndErrorsWithThePasswordMasked()
        Using scope As New SettingsScope()
            ' Level 4 and the folder decide where trace.log is written and how much goes into it.
            File.WriteAllLines("Casumi.ini", New String() {"[Log]", "Level=4", "Folder=" & scope.Folder, "WithMethodName=True"})
            ' Starting the application writes the start line with Log_Level to the log.
            StartTests.StartApplication()
            ClearMessages()
            ' The database sits in a folder that doesn't exist, so connecting fails, and the
            ' connection string's password must appear in the log only masked.
            Dim data As New TEData(New TEDbConInfo With {.ConName = "x", .ProviderClassName = "Mono.Data.Sqlite",
                                                         .ConStr = "Data Source=" & Path.Combine(scope.Folder, "no", "x.db") & ";Password=secret"})
            Assert.True(data.GetDbpFactory())
            Assert.False(data.ConnectDb())
            Assert.StartsWith("データベースに接続できませんでした。", Messages.Single())

            Dim log As String = File.ReadAllText(Path.Combine(scope.Folder, "trace.log"))
            Assert.Contains("[MyApplication.SetInit] Log_Level=4", log)
            Assert.Contains("[TEData.DispErrMsg] データベースに接続できませんでした。", log)
            ' The log is lowercased because the case of the masked key is not fixed.
            Assert.Contains("password=*****", log.ToLower())
            Assert.DoesNotContain("secret", log)
        End Using
    End Sub

End Class
