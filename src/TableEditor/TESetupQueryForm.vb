Namespace TableEditor
''' <summary>
''' クエリSQL編集フォーム
''' </summary>
Public Class TESetupQueryForm
    Inherits TESetupSqlForm

    ''' <summary>
    ''' コンストラクタ／クエリSQL入力用フォームを生成する。
    ''' </summary>
    ''' <param name="sqlTypeNo">SQL文種別番号</param>
    Public Sub New(ByVal sqlTypeNo As Integer)
        MyBase.New(sqlTypeNo)

        ' Assigned after MyBase.New returns, so it is in place only after the base constructor.
        eSqlListFile = TEConst.FILE_QUERY_LIST
        ' Appends to the title already set by the base form.
        MyBase.Text &= "クエリ"
    End Sub

End Class
End Namespace
