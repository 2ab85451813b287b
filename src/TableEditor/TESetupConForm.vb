' Lets the user pick, edit or type a database connection setting and returns it as a TEDbConInfo.
' The constructor loads the sections of the connection list file into eDbConInfos and the
' installed ADO.NET providers into eDbProviderTable, then fills both combo boxes from them. Item
' positions in each combo equal list positions and the added Idx column, which is how selections
' are mapped back to data. Closing with OK runs ValidateInput, and the caller then reads the
' controls back through GetDbConInfo.
Imports System.Data.Common
Imports System.Collections.Generic

Namespace TableEditor
''' <summary>
''' 接続先設定フォームのクラス。
''' </summary>
Public Class TESetupConForm

    ''' <summary>コンボボックスに表示している接続先のリスト</summary>
    Private eDbConInfos As List(Of TEDbConInfo)

    ''' <summary>データ・プロバイダのリスト</summary>
    Private eDbProviderTable As DataTable

    ''' <summary>
    ''' コンストラクタ。
    ''' </summary>
    Public Sub New()

        InitializeComponent()

        GetConList()

        GetDataProviders()

        ' Must run after both loads, because it reads eDbConInfos and eDbProviderTable, and
        ' selecting index 0 raises handlers that use them.
        SetControls()

    End Sub

#Region "イベント処理"
    ''' <summary>
    ''' 接続先コンボボックス選択時処理。
    ''' </summary>
    Private Sub eCmb_ConName_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles eCmb_ConName.SelectedIndexChanged
        Dim idx As Integer = DirectCast(sender, ComboBox).SelectedIndex
        ' Combo positions match list order, since SetControls adds names in eDbConInfos order.
        Dim dbConInfo As TEDbConInfo = eDbConInfos(idx)
        DbConInfoToCtrls(dbConInfo)
    End Sub

    ''' <summary>
    ''' データ・プロバイダコンボボックス選択時処理。
    ''' ⇒説明欄を入れ換える処理。
    ''' </summary>
    Private Sub eCmb_Provider_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles eCmb_Provider.SelectedIndexChanged
        Dim explWrk As String = String.Empty
        Dim idx As Integer = DirectCast(sender, ComboBox).SelectedIndex
        ' Idx equals the combo position because SetControls adds rows sorted by Idx.
        Dim selectDr() As DataRow = eDbProviderTable.Select("Idx = " & idx)
        If selectDr.Length > 0 Then
            Dim colCnt As Integer = selectDr(0).ItemArray.Length
            Dim explSb As System.Text.StringBuilder = New System.Text.StringBuilder
            ' Stops at colCnt - 2 to leave out the last column, the Idx added by GetDataProviders;
            ' with four factory columns plus Idx, columns 0 to 3 are joined by line breaks with no
            ' trailing break.
            For col As Integer = 0 To colCnt - 2
                explSb.Append(CStr(selectDr(0)(col)))
                If col < colCnt - 2 Then
                    explSb.Append(vbCrLf)
                End If
            Next
            explWrk = explSb.ToString()
        End If
        ' Stays empty when no row matches, for example index -1 after free text is typed.
        eTbx_Provider_Expl.Text = explWrk
    End Sub

    ''' <summary>
    ''' 接続先リストを編集する処理。
    ''' </summary>
    Private Sub eBtn_ListEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles eBtn_ListEdit.Click
        EditConListFile()
    End Sub

    ''' <summary>
    ''' 接続先リスト再読処理。
    ''' ⇒実質的にはコンボボックスのクリア＆表示し直し。
    ''' </summary>
    Private Sub eBtn_ListUpd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles eBtn_ListUpd.Click
        ' Rebuilds the list from the file, so edits made through eBtn_ListEdit appear only after
        ' this.
        GetConList()
        SetControls()
    End Sub

    ''' <summary>
    ''' フォームを閉じる直前。
    ''' ⇒入力エラー時はウィンドウを閉じられないように「キャンセル」して警告を出す。
    ''' </summary>
    Private Sub TESetupConForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            ' Cancelling keeps the form open after ValidateInput has shown its message; other
            ' results close without checks.
            e.Cancel = (Not ValidateInput())
        End If
    End Sub
#End Region

    ''' <summary>
    ''' 選択された接続先設定値を返却します。
    ''' </summary>
    ''' <returns>接続先設定値</returns>
    Public Function GetDbConInfo() As TEDbConInfo
        Dim dbConInfo As TEDbConInfo = New TEDbConInfo()

        dbConInfo.ConName = eCmb_ConName.Text
        dbConInfo.ConStr = eTbx_ConStr.Text

        Dim prvdrIdx As Integer = eCmb_Provider.SelectedIndex
        Dim prvdrClnm As String
        ' SelectedIndex is -1 when the provider was typed or set as free text by DbConInfoToCtrls.
        If prvdrIdx < 0 Then
            'リストファイルには存在しないデータプロバイダを手入力した場合
            prvdrClnm = eCmb_Provider.Text
        Else
            Dim prvdrDr As DataRow = eDbProviderTable.Select("Idx = " & prvdrIdx)(0)
            ' Returns the invariant name from the table, not the shortened display text.
            prvdrClnm = CType(prvdrDr("InvariantName"), String)
        End If
        dbConInfo.ProviderClassName = prvdrClnm

        dbConInfo.DateFormat = eTbx_DateFormat.Text

        Return dbConInfo
    End Function

    ''' <summary>
    ''' 接続先リストの内容をインスタンス変数にセットします。
    ''' </summary>
    Private Sub GetConList()
        eDbConInfos = New List(Of TEDbConInfo)
        ' Each INI section becomes one connection, named after the section.
        Dim iniFile As Util.IniReader = New Util.IniReader(TEConst.FILE_CON_LIST)

        For Each sec As String In iniFile.GetSections
            Dim dbCi As TEDbConInfo = New TEDbConInfo()
            dbCi.ConName = sec
            dbCi.ConStr = iniFile.GetValue(sec, "接続文字列", String.Empty)
            dbCi.ProviderClassName = iniFile.GetValue(sec, "データプロバイダ", String.Empty)
            ' A missing date format key falls back to the default list format.
            dbCi.DateFormat = iniFile.GetValue(sec, "日付型表示書式", TEConst.FRMT_LIST_DATE)
            eDbConInfos.Add(dbCi)
        Next
    End Sub

    ''' <summary>
    ''' データプロバイダを取得してDataTableインスタンス変数に格納します。
    ''' </summary>
    Private Sub GetDataProviders()
        Dim dt As DataTable = DbProviderFactories.GetFactoryClasses()

        ' Records each row's original position, so combo indexes can be matched to rows through
        ' Select.
        dt.Columns.Add("Idx", Type.GetType("System.Int32"))
        For i As Integer = 0 To dt.Rows.Count - 1
            dt.Rows(i)("Idx") = i
        Next
        eDbProviderTable = dt
    End Sub

    ''' <summary>
    ''' コントロールに初期値およびデータソースをセットします。
    ''' </summary>
    Private Sub SetControls()
        'コントロールに値セット
        eCmb_ConName.Items.Clear()
        For Each tdci As TEDbConInfo In eDbConInfos
            eCmb_ConName.Items.Add(tdci.ConName)
        Next
        eCmb_Provider.Items.Clear()
        ' An empty filter returns all rows, sorted by Idx so item positions equal Idx.
        Dim selectDr() As DataRow = eDbProviderTable.Select("", "Idx ASC")
        For Each dr As DataRow In selectDr
            'データ・プロバイダ名末尾の「 Data Provider」は邪魔なので除去
            Dim provider As String = CType(dr("Name"), String).Replace(" Data Provider", String.Empty)
            eCmb_Provider.Items.Add(provider)
        Next

        'コントロールの初期セット
        eTbx_Provider_Expl.Text = String.Empty
        ' Selecting index 0 raises the connection handler, which fills all fields, including the
        ' date format.
        If eCmb_ConName.Items.Count > 0 Then
            eCmb_ConName.SelectedIndex = 0
        Else
            ' With no saved connections, only the default date format is shown.
            eTbx_DateFormat.Text = TEConst.FRMT_LIST_DATE
        End If
    End Sub

    ''' <summary>
    ''' 接続先設定値をコントロールに表示します。
    ''' </summary>
    ''' <param name="dbConInfo"></param>
    Private Sub DbConInfoToCtrls(ByVal dbConInfo As TEDbConInfo)
        eTbx_ConStr.Text = dbConInfo.ConStr

        Dim prvdrClnm As String = dbConInfo.ProviderClassName
        Dim selectDr() As DataRow = eDbProviderTable.Select("InvariantName = '" & prvdrClnm & "'")
        If selectDr.Length > 0 Then
            ' Setting the index also raises the provider handler, which refreshes the description
            ' box.
            eCmb_Provider.SelectedIndex = CType(selectDr(0)("Idx"), Integer)
        Else
            'リストファイルには存在しないデータプロバイダだった場合
            eCmb_Provider.Text = prvdrClnm
        End If

        eTbx_DateFormat.Text = dbConInfo.DateFormat
    End Sub


    ''' <summary>
    ''' 外部ファイル接続先リストファイルを開きます。
    ''' </summary>
    Private Sub EditConListFile()
        ' Opens the list file in the configured editor without waiting; the combo is not reloaded
        ' here.
        Process.Start(TEInit.File_Editor, TEConst.FILE_CON_LIST)
    End Sub

    ''' <summary>
    ''' 入力チェック
    ''' </summary>
    ''' <returns>True:エラー無し／False:エラー有り</returns>
    Private Function ValidateInput() As Boolean
        Dim chkmsg As String = String.Empty

        Dim txtVal As String = eTbx_ConStr.Text
        ' Whitespace-only text counts as empty.
        If txtVal Is Nothing OrElse txtVal.Trim().Length = 0 Then
            chkmsg = "｢接続文字列｣"
        End If

        txtVal = eCmb_Provider.Text
        If txtVal Is Nothing OrElse txtVal.Trim().Length = 0 Then
            ' Appends, so when both fields are empty the message names both.
            chkmsg &= "｢データ・プロバイダ｣"
        End If

        If chkmsg.Length <> 0 Then
            MessageBox.Show(chkmsg & "欄が未入力です", "接続先設定", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Return chkmsg.Length = 0
    End Function

End Class
End Namespace
