' Dialog that collects a file path and format options for opening or saving CSV or XML data. The
' constructor fixes the mode and format, and the caller reads the chosen values back through the
' properties after the dialog closes with OK. The chosen encoding lives in the Tag of eTbx_Disp:
' the code-page radio buttons, the code-page combo and the FileEnc setter all write it, and
' DecodeBytes and FormClosing read it, with Nothing meaning no usable encoding. When a CSV file is
' opened, choosing a path reads up to READ_SIZE_MAX bytes into a shared buffer. The preview can
' then be decoded again whenever the encoding changes, without reading the file again. FormClosing
' blocks an OK close when the path is empty, an overwrite is not confirmed or the code page is
' invalid.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports Bradanex.Util

Namespace TableEditor
''' <summary>
''' ファイルフォーム
''' </summary>
Public Class TEFileForm
    '-----
    ' プロパティ
    '-----
    ''' <summary>ファイルフォーマット形式</summary>
    Private eFileFormat As TEConst.FileFormat
    ''' <summary>open/save判別(True:open)</summary>
    Private eFileOpen As Boolean
    ''' <summary>Readしたデータ</summary>
    Private eDataBuffer() As Byte
    ''' <summary>Readしたバイト数</summary>
    Private eReadLen As Integer
    ''' <summary>省略メッセージ</summary>
    Private eOmissionMsg As String
    ''' <summary>呼出し元タブページ(プロパティ経由)</summary>
    Private eCurrTabPage As TEQueryTabPage

    '-----
    ' コンストラクタ
    '-----
    Public Sub New(ByVal fileFormat As TEConst.FileFormat, ByVal fileOpen As Boolean)
        Me.InitializeComponent()

        ' Prop
        Me.eFileFormat = fileFormat
        Me.eFileOpen = fileOpen
        ' Text
        Dim wordWk As String = If(fileOpen, "開く", "保存")
        ' The title is the format name plus either "ファイルを開く" or "で保存", so CSV in save mode gives
        ' "CSVで保存".
        Dim titleWk As String = If(fileOpen, "ファイルを" & wordWk, "で" & wordWk)
        Me.Text = System.Enum.GetName(GetType(TEConst.FileFormat), fileFormat) & titleWk
        ' The preview box's Tag holds the current encoding; it starts as code page 932 until a
        ' radio button or the FileEnc setter replaces it.
        Me.eTbx_Disp.Tag = Encoding.GetEncoding(932)
        Me.eBtn_OpSv.Text = wordWk

        ' 表示切替
        If fileFormat = TEConst.FileFormat.XML Then
            ' XML uses neither the preview nor the CSV options, so both panels are hidden and the
            ' form shrinks by their combined height.
            Me.ePnl_Disp.Visible = False
            Me.ePnl_Csv.Visible = False
            ' サイズ調整
            Me.Height -= (Me.ePnl_Disp.Height + Me.ePnl_Csv.Height)
        ElseIf fileFormat = TEConst.FileFormat.CSV Then
            '-----
            ' デリミタコンボボックス
            '-----
            Dim delims As New List(Of TEDlmtrVal)
            delims.Add(New TEDlmtrVal("カンマ", ","))
            delims.Add(New TEDlmtrVal("タブ", vbTab))
            delims.Add(New TEDlmtrVal("スペース", " "))
            delims.Add(New TEDlmtrVal("セミコロン", ";"))
            ' Binding with ValueMember lets the Dlmtr property read and set the separator string
            ' itself rather than its display name.
            Me.eCmb_Delimiter.DataSource = delims
            Me.eCmb_Delimiter.DisplayMember = "Name"
            Me.eCmb_Delimiter.ValueMember = "Dlmtr"

            '-----
            ' 改行コードコンボボックス
            '-----
            Dim lfCodes As New List(Of TELfCodeVal)
            lfCodes.Add(New TELfCodeVal("CR+LF", vbCrLf))
            lfCodes.Add(New TELfCodeVal("LF", vbLf))
            lfCodes.Add(New TELfCodeVal("CR", vbCr))
            Me.eCmb_LfCode.DataSource = lfCodes
            Me.eCmb_LfCode.DisplayMember = "Name"
            Me.eCmb_LfCode.ValueMember = "Code"

            ' The preview and the comment character apply only when reading; the line-ending
            ' choice applies only when writing.
            Me.eTbx_Disp.Visible = Me.eFileOpen
            Me.ePnl_LfCode.Visible = (Me.eFileOpen = False)
            Me.ePnl_CmtChr.Visible = Me.eFileOpen

            '-----
            ' サイズ調整
            '-----
            If Me.eFileOpen = False Then
                Me.Height -= (Me.eTbx_Disp.Height - 24)
            End If
        End If
        ' The operation panel (new data or add to the current page) appears only when opening,
        ' whatever the format.
        Me.ePnl_Ope.Visible = Me.eFileOpen
        If Me.eFileOpen = False Then
            Me.Height -= (Me.ePnl_Ope.Height + 12)
        End If

    End Sub

    '-----
    ' プロパティ
    '-----
    ''' <summary>ファイルパス</summary>
    Public Property FilePath() As String
        Get
            ' Returns the untrimmed combo text, while FormClosing validates the trimmed text.
            Return Me.eCmb_FilePath.Text
        End Get
        Set(ByVal value As String)
            Me.eCmb_FilePath.Text = value
        End Set
    End Property
    ''' <summary>ファイル文字コード</summary>
    Public Property FileEnc() As System.Text.Encoding
        Get
            ' Nothing when the last code page chosen could not be resolved; an OK close with the
            ' code-page radio checked is blocked in that case.
            Return CType(Me.eTbx_Disp.Tag, System.Text.Encoding)
        End Get
        Set(ByVal value As System.Text.Encoding)
            SetEncRdoBtn(value)
        End Set
    End Property
    ''' <summary>デリミタ</summary>
    Public Property Dlmtr() As String
        Get
            Return CStr(Me.eCmb_Delimiter.SelectedValue)
        End Get
        Set(ByVal value As String)
            ' Matches against the Dlmtr member of the four bound entries, not their display names.
            Me.eCmb_Delimiter.SelectedValue = value
        End Set
    End Property
    ''' <summary>改行コード</summary>
    Public ReadOnly Property LfCode() As String
        Get
            Return CStr(Me.eCmb_LfCode.SelectedValue)
        End Get
    End Property
    ''' <summary>コメント文字</summary>
    Public ReadOnly Property CmtChr() As String
        Get
            Return Me.eTbx_CmtChr.Text
        End Get
    End Property
    ''' <summary>ヘッダーの有無</summary>
    Public Property HasHeader() As Boolean
        Get
            Return Me.eChk_Header.Checked
        End Get
        Set(ByVal value As Boolean)
            Me.eChk_Header.Checked = value
        End Set
    End Property
    ''' <summary>データを新規オープンするかどうか</summary>
    Public ReadOnly Property OpenData() As Boolean
        Get
            Return Me.eRdo_Open.Checked
        End Get
    End Property
    ''' <summary>
    ''' Set only by the Load handler; stays Nothing when no MDI child or no tab page is active.
    ''' </summary>
    Public ReadOnly Property CurrTabPage() As TEQueryTabPage
        Get
            Return Me.eCurrTabPage
        End Get
    End Property

    '-----
    ' フォームイベントハンドラ
    '-----
    Private Sub TEFileForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim currChildExists As Boolean = False
        ' アクティブ要素
        Dim currChild As Form = Me.Owner.ActiveMdiChild
        If currChild Is Nothing Then
            ' With nothing open there is no page to add to, so opening as new data is forced.
            Me.eRdo_Open.Checked = True
        Else
            Me.eCurrTabPage = CType(DirectCast(currChild, TEChildForm).BtnTabControl1.SelectedTab, TEQueryTabPage)
            If Me.eCurrTabPage IsNot Nothing Then
                currChildExists = True
            End If
        End If
        Me.eRdo_Add.Enabled = currChildExists
    End Sub

    ''' <summary>
    ''' 参照ボタン押下
    ''' </summary>
    Private Sub eBtn_Ref_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles eBtn_Ref.Click
        Dim filePathWk As String = Nothing
        ' Called by the button, where the sender is the Button and a dialog picks the path, and by
        ' the path combo handlers, where the sender is the path text itself and no dialog appears.
        If TypeOf sender Is Button Then
            filePathWk = SelectFile()
            If filePathWk Is Nothing Then
                Exit Sub
            End If
            Me.eCmb_FilePath.Text = filePathWk
        ElseIf TypeOf sender Is String Then
            filePathWk = CStr(sender)
        End If
        Dim successWk As Boolean = True
        ' Only CSV opening previews content; every other mode keeps successWk True and just
        ' records the path.
        If Me.eFileOpen AndAlso Me.eFileFormat = TEConst.FileFormat.CSV Then
            If Me.eDataBuffer Is Nothing Then
                ' Allocated once on first use and reused by every later read; DecodeBytes treats a
                ' missing buffer as nothing to show.
                ReDim Me.eDataBuffer(TEConst.READ_SIZE_MAX)
            End If
            successWk = ReadAndDisp(filePathWk)
        End If
        ' ファイルパス選択履歴
        If successWk AndAlso Me.eCmb_FilePath.Items.Contains(filePathWk) = False Then
            Me.eCmb_FilePath.Items.Add(filePathWk)
        End If
    End Sub

    ''' <summary>
    ''' ファイルパスコンボ変更
    ''' </summary>
    Private Sub eCmb_FilePath_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles eCmb_FilePath.SelectedIndexChanged
        ' Selecting a remembered path reads it again by passing its text as the sender.
        Me.eBtn_Ref_Click(CType(sender, ComboBox).Text, e)
    End Sub

    ''' <summary>
    ''' ファイルパスコンボ Enter 押下
    ''' </summary>
    Private Sub eCmb_FilePath_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles eCmb_FilePath.KeyDown
        If e.KeyCode = Keys.Return Then
            Me.eBtn_Ref_Click(CType(sender, ComboBox).Text, e)
        End If
    End Sub

    ''' <summary>
    ''' コードページ変更
    ''' </summary>
    Private Sub eRdo_Csv_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles eRdo_SJis.CheckedChanged, eRdo_Utf8.CheckedChanged, eRdo_EucJp.CheckedChanged, eRdo_CodePage.CheckedChanged
        Dim rdoBtn As RadioButton = CType(sender, RadioButton)
        ' CheckedChanged also fires for the button losing the check; only the newly checked one
        ' changes the encoding.
        If rdoBtn.Checked Then
            Dim codePageStr As String = CStr(rdoBtn.Tag)
            Dim codePageInt As Integer
            ' A Tag holds either a numeric code page or an encoding name typed into the code-page
            ' combo, and each form uses its own GetEncoding overload.
            Dim isInt As Boolean = Integer.TryParse(codePageStr, codePageInt)
            Dim encWk As Encoding = Nothing
            Try
                If isInt Then
                    encWk = Encoding.GetEncoding(codePageInt)
                Else
                    encWk = Encoding.GetEncoding(codePageStr)
                End If
            Catch
            End Try
            ' An unknown code page or name is swallowed and stores Nothing here, which DecodeBytes
            ' shows as ERR_MSG_DECODE_CSV and FormClosing rejects.
            Me.eTbx_Disp.Tag = encWk
            ' 表示
            If Me.eFileOpen AndAlso Me.eFileFormat = TEConst.FileFormat.CSV Then
                Dim dispStr As String = DecodeBytes()
                Me.eTbx_Disp.Text = dispStr
                ' The omission note follows only a real decode, never the error text.
                If dispStr <> TEConst.ERR_MSG_DECODE_CSV Then
                    Me.eTbx_Disp.Text &= Me.eOmissionMsg
                End If
            End If
        End If
        ' コードページコンボ
        If rdoBtn Is Me.eRdo_CodePage Then
            ' Runs whether the button was checked or unchecked, so the combo is enabled exactly
            ' while its radio is selected.
            Me.eCmb_CodePage.Enabled = rdoBtn.Checked
        End If
    End Sub
    ''' <summary>
    ''' コードページコンボ変更
    ''' </summary>
    Private Sub eCmb_CodePage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles eCmb_CodePage.SelectedIndexChanged
        Dim codePageWk As String = CType(sender, ComboBox).Text
        ' The combo text becomes the radio's Tag and the shared handler resolves it; nothing is
        ' decoded unless that radio is checked.
        Me.eRdo_CodePage.Tag = codePageWk
        Me.eRdo_Csv_CheckedChanged(Me.eRdo_CodePage, e)
    End Sub

    ''' <summary>
    ''' コードページコンボ Enter 押下
    ''' </summary>
    Private Sub eCmb_CodePage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles eCmb_CodePage.KeyDown
        If e.KeyCode = Keys.Return Then
            ' Enter applies typed text that never raised a selection change.
            Me.eCmb_CodePage_SelectedIndexChanged(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' ダイアログクローズ(キャンセル含む)
    ''' </summary>
    Private Sub TEFileForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancel and other results close without any checks.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            '-----
            ' 入力チェック
            '-----
            Dim filePath As String = eCmb_FilePath.Text.Trim
            If filePath.Length < 1 Then
                MessageBox.Show("ファイルを指定してください", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Cancel = True
            Else
                ' Overwrite is confirmed here rather than by the SaveFileDialog, so typed and
                ' browsed paths get the same prompt.
                If Me.eFileOpen = False AndAlso File.Exists(filePath) Then
                    ' 保存時 上書き確認
                    Dim fileName As String = Path.GetFileName(filePath)
                    Dim result As DialogResult = MessageBox.Show(fileName & " は既に存在します。" & vbCrLf & "上書きしますか?", "名前を付けて保存の確認", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                    If result <> Windows.Forms.DialogResult.Yes Then
                        e.Cancel = True
                    End If
                End If
            End If
            '-----
            ' コードページ
            '-----
            If Me.eFileFormat = TEConst.FileFormat.CSV AndAlso e.Cancel = False AndAlso Me.eRdo_CodePage.Checked Then
                ' Applies the combo text again in case it was typed but never confirmed, so the
                ' Nothing check below sees the current value.
                Me.eCmb_CodePage_SelectedIndexChanged(eCmb_CodePage, e)
                If Me.eTbx_Disp.Tag Is Nothing Then
                    MessageBox.Show("有効なコードページを指定してください", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    '-----
    ' メソッド
    '-----
    ''' <summary>
    ''' ファイル選択ダイアログの表示/選択したパスを返す
    ''' </summary>
    ''' <returns>失敗ならnull</returns>
    Private Function SelectFile() As String
        Dim result As String = Nothing
        Dim fileFormatName As String = System.Enum.GetName(GetType(TEConst.FileFormat), Me.eFileFormat)
        Dim ext As String = fileFormatName.ToLower
        Dim dlg As FileDialog
        If Me.eFileOpen Then
            dlg = New OpenFileDialog()
        Else
            Dim dlgWk As New SaveFileDialog()
            ' The overwrite question is left to FormClosing, so picking a file here does not ask
            ' twice.
            dlgWk.OverwritePrompt = False
            dlg = dlgWk
        End If
        dlg.Title = fileFormatName & "ファイルを選択"
        ' Only the file-name part of the current path is offered as the default.
        dlg.FileName = System.IO.Path.GetFileName(Me.eCmb_FilePath.Text)
        ' For CSV this builds "CSVファイル(*.csv)|*.csv" followed by an all-files entry.
        dlg.Filter = fileFormatName & "ファイル(*." & ext & ")|*." & ext & "|すべてのファイル(*.*)|*.*"
        Dim dr As DialogResult = dlg.ShowDialog()
        Application.DoEvents()
        ' Cancel or an empty name returns Nothing, which the caller treats as no selection.
        If dr = Windows.Forms.DialogResult.OK AndAlso dlg.FileName.Length > 0 Then
            result = dlg.FileName
        End If
        Return result
    End Function

    ''' <summary>
    ''' CSV ファイル読み込み&表示
    ''' </summary>
    ''' <returns>成功した場合true</returns>
    Private Function ReadAndDisp(ByVal filePath As String) As Boolean
        ' A read that fails leaves no bytes of the file previewed before it.
        Array.Clear(Me.eDataBuffer, 0, TEConst.READ_SIZE_MAX)
        Try
            Using fs As New FileStream(filePath, FileMode.Open, FileAccess.Read)
                ' 省略表記
                Me.eOmissionMsg = If(fs.Length > TEConst.READ_SIZE_MAX, vbCrLf & "...(以下略)", String.Empty)
                ' 先頭部分を Read
                Me.eReadLen = fs.Read(Me.eDataBuffer, 0, TEConst.READ_SIZE_MAX)
                '対象が使い終わったら、Closeを呼び出す
                fs.Close()
                '表示
                Dim dispStr As String = DecodeBytes()
                Me.eTbx_Disp.Text = dispStr
                If dispStr <> TEConst.ERR_MSG_DECODE_CSV Then
                    Me.eTbx_Disp.Text &= Me.eOmissionMsg
                End If
            End Using
        Catch ex As Exception
            Dim fileFormatName As String = System.Enum.GetName(GetType(TEConst.FileFormat), Me.eFileFormat)
            MessageBox.Show(fileFormatName & "ファイルを読み込めませんでした" & vbCrLf & vbCrLf & ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ComUtil.WriteLog(fileFormatName & "ファイル読み込み" & vbCrLf & ex.ToString, 1)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Bytes をデコード
    ''' </summary>
    Private Function DecodeBytes() As String
        Dim result As String = String.Empty
        ' No buffer means no CSV file has been read yet, so the result stays empty.
        Dim initFlg As Boolean = (Me.eDataBuffer Is Nothing)
        If initFlg = False Then
            Dim encoding As System.Text.Encoding = CType(Me.eTbx_Disp.Tag, System.Text.Encoding)
            If encoding Is Nothing Then
                ' Returned unchanged so callers can recognise it and skip the omission note.
                result = TEConst.ERR_MSG_DECODE_CSV
            Else
                ' Only the bytes read are decoded. A multibyte character cut at byte 4096 cannot
                ' decode whole.
                result = encoding.GetString(Me.eDataBuffer, 0, Me.eReadLen)
                ' \n -> \r\n に変換
                result = result.Replace(vbCrLf, vbCr).Replace(vbLf, vbCr).Replace(vbCr, vbCrLf)
                ' By this point every line ending, whether CR+LF, LF or CR, has been turned into
                ' CR+LF: "a\r\nb\nc\rd" becomes "a\r\nb\r\nc\r\nd", and folding CR+LF first keeps
                ' it from doubling. A typed code page is kept in the combo only after it decodes.
                If Me.eRdo_CodePage.Checked Then
                    ' コードページコンボボックスに現在のコード名が無ければ登録
                    Dim checkedCode As String = Me.eCmb_CodePage.Text
                    If Me.eCmb_CodePage.Items.Contains(checkedCode) = False Then
                        Me.eCmb_CodePage.Items.Add(checkedCode)
                    End If
                End If
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' ラジオボタンの選択するコードを設定
    ''' </summary>
    ''' <param name="enc">設定する文字コード</param>
    Private Sub SetEncRdoBtn(ByVal enc As Encoding)
        ' Radio Tags are compared with the numeric code page as text, so a radio whose Tag holds a
        ' name never matches.
        Dim codePage As String = CStr(enc.CodePage)
        Dim noMatch As Boolean = True
        For Each ctrlWk As Control In Me.ePnl_Code.Controls
            If TypeOf ctrlWk Is RadioButton AndAlso CStr(ctrlWk.Tag) = codePage Then
                CType(ctrlWk, RadioButton).Checked = True
                ' The Tag of eRdo_CodePage may hold a number typed earlier; when that matches, the
                ' combo is made to show it.
                If ctrlWk Is Me.eRdo_CodePage Then
                    Me.eCmb_CodePage.Text = codePage
                End If
                noMatch = False
                Exit For
            End If
        Next
        If noMatch Then
            ' An encoding that no radio lists falls back to the free code-page entry, which shows
            ' its WebName.
            Me.eRdo_CodePage.Checked = True
            Me.eCmb_CodePage.Text = enc.WebName
        End If
        ' Checking a radio has already run the CheckedChanged handler, which may have stored a
        ' different encoding; assigning enc last makes it the final value.
        Me.eTbx_Disp.Tag = enc
    End Sub
End Class
End Namespace
