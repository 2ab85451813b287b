Imports System.ComponentModel
Imports System.Reflection
Imports System.Text

Namespace Util
    ''' <summary>
    ''' Base class of a settings class whose public shared fields are named Section_Key.
    ''' ReadInitVals replaces each field's default with the value of key Key in section [Section] of
    ''' IniFile; a missing file, section or key, or a value that does not convert, keeps the default.
    ''' </summary>
    Public Class IniSetter
        ' 設定ファイルのパス
        Public Shared IniFile As String
        ' 設定値のフィールドを持つ型
        Public Shared ClassType As Type

        ' 設定ファイルの値をフィールドに設定する
        Public Shared Sub ReadInitVals()
            Dim iniReader As New IniReader(IniFile)
            For Each fld As FieldInfo In GetSettingFields()
                Dim sepIdx As Integer = fld.Name.IndexOf("_"c)
                Dim valueStr As String = iniReader.GetValue(fld.Name.Substring(0, sepIdx), fld.Name.Substring(sepIdx + 1), Nothing)
                If valueStr Is Nothing Then
                    Continue For
                End If
                ' The field type's own converter reads integers, doubles, booleans, strings and
                ' colours ("Lavender" or "255, 192, 192, 192").
                Try
                    fld.SetValue(Nothing, TypeDescriptor.GetConverter(fld.FieldType).ConvertFromInvariantString(valueStr))
                Catch
                End Try
            Next
        End Sub

        ' 設定値を「Section_Key=値」の行で返す
        Public Shared Shadows Function ToString() As String
            Dim sb As New StringBuilder()
            For Each fld As FieldInfo In GetSettingFields()
                sb.AppendLine(String.Format("{0}={1}", fld.Name, fld.GetValue(Nothing)))
            Next
            Return sb.ToString()
        End Function

        Private Shared Function GetSettingFields() As FieldInfo()
            Return Array.FindAll(ClassType.GetFields(BindingFlags.Public Or BindingFlags.Static), _
                                 Function(fld As FieldInfo) fld.Name.IndexOf("_"c) > 0)
        End Function

    End Class
End Namespace
