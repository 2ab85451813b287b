' Shows a byte array as a paged dump in a rich text box. Each line holds an offset, the bytes in
' hex, decimal or binary, and optionally the bytes decoded as text in a chosen encoding, either as
' plain text or as coloured RTF. The scrollbar, the page keys and the page box set eStartIdx and
' call DoDump, which starts a worker thread. On that thread DoDump_ builds the page through
' AppendStrToSb and passes the text, the selection and the cursor to the control through Invoke.
' Menu clicks go through ReDisp, which changes notation, encoding, colouring or line length and
' then redraws. The AddChar functions, picked by encoding, decode one character at a time into the
' shared eSbChrs.
Imports System.Text
Imports System.Threading

Namespace TableEditor
Public Class TEDumpForm

#Region "定数"
#End Region

#Region "変数"

    ''' <summary>
    ''' Takes the index of a character's first byte, appends its decoded text to eSbChrs and returns
    ''' the index where the next character starts. ReDisp points it at the function for the chosen
    ''' encoding.
    ''' </summary>
    Private Delegate Function AddCharDelegate(ByVal idx As Integer) As Integer
    Private eAddChar As AddCharDelegate
    Private eBinaryData As Byte() '読み込んだファイル
    Private eStartIdx As Integer = 0 '表示を開始するバイトインデックス
    ''' <summary>
    ''' Lines that fit in the text box times eByteNumByLine, set in TEDumpForm_Load.
    ''' </summary>
    Private eByteNumByPage As Integer '１ページの最大バイト数
    Private eAllPagesNum As Integer '総ページ数
    ''' <summary>
    ''' A composite format string for one byte, or the empty string for binary output.
    ''' </summary>
    Private eNota As String '表記法
    ''' <summary>
    ''' Nothing means no text column; DoDump_ tests this field, not eAddChar.
    ''' </summary>
    Private eEnc As Encoding '文字列表記に使用する文字コード
    Private eByClr As Boolean = False '文字の色分けの有無
    Private eByteNumByLine As Integer = 16 '１行に表示するバイト数
    ''' <summary>
    ''' Text column of the current line, filled by the eAddChar functions and flushed into the dump
    ''' at each line end.
    ''' </summary>
    Private eSbChrs As Text.StringBuilder
    Private eRtfFontTbl As String 'RTF フォントテーブル
    Private eRtfClrTbl As String 'RTF カラーテーブル
    ''' <summary>
    ''' Held by the dump that runs: dumps started meanwhile wait for it, since they share eSbChrs and
    ''' the colour index of AppendStrToSb.
    ''' </summary>
    Private eDumpLock As New Object

#End Region

#Region "デリゲート"

    '各デリゲート
    Private eSetTextToRtbConts As New SetTextToRtbContsDelegate(AddressOf SetTextToRtbConts)
    Private Delegate Sub SetTextToRtbContsDelegate(ByVal text As String, ByVal forRt As Boolean)
    Private eSetSelectOnRtb As New SetSelectOnRtbDelegate(AddressOf SetSelectOnRtb)
    Private Delegate Sub SetSelectOnRtbDelegate(ByVal sp As Integer, ByVal len As Integer)
    Private eSetCursor As New SetCursorDelegate(AddressOf SetCursor)
    Private Delegate Sub SetCursorDelegate(ByVal crsr As Cursor)

#End Region

    Public Sub New(ByVal binaryData As Byte())
        InitializeComponent()

        'バイナリデータをいれる
        eBinaryData = binaryData
        ' The size is shown with grouped thousands, so 70000 bytes reads as 70,000 バイト.
        Text = binaryData.Length.ToString("#,0") + " バイト"

        '表記法、文字列表示の記録
        eTsMi_Disp_Nota_Hex.Tag = "{0:x2}"
        ' d3 pads decimal to three digits so every byte keeps the same width, like x2 does in hex.
        eTsMi_Disp_Nota_Dec.Tag = "{0:d3}"
        ' The empty tag selects the binary branch of DoDump_.
        eTsMi_Disp_Nota_Bin.Tag = String.Empty '2進数表記は特殊な手順で出力
        eNota = eTsMi_Disp_Nota_Hex.Tag
        ' The string items carry the code page passed to Encoding.GetEncoding, with -1 meaning no
        ' text column.
        eTsMi_Disp_Str_None.Tag = -1
        eTsMi_Disp_Str_SJis.Tag = 932
        eTsMi_Disp_Str_Utf8.Tag = 65001
        eTsMi_Disp_Str_EucJp.Tag = 51932

        '文字色のRTF制御コード用文字列(フォント、文字色テーブル)
        eRtb_Conts.ForeColor = TEInit.Disp3_FrClr
        eRtb_Conts.BackColor = TEInit.Disp3_BkClr
        ' Built once here. Placeholder set 1 takes the foreground colour and sets 2 and 3 take the
        ' two byte colours, which are the indices DoDump_ passes as colorIdx.
        eRtfFontTbl = TEConst.RTF_TBL_FONT.Replace("@FNM", eRtb_Conts.Font.FontFamily.Name)
        eRtfClrTbl = TEConst.RTF_TBL_COLOR _
        .Replace("@R1", TEInit.Disp3_FrClr.R.ToString()).Replace("@G1", TEInit.Disp3_FrClr.G.ToString()).Replace("@B1", TEInit.Disp3_FrClr.B.ToString()) _
        .Replace("@R2", TEInit.Disp3_B1Clr.R.ToString()).Replace("@G2", TEInit.Disp3_B1Clr.G.ToString()).Replace("@B2", TEInit.Disp3_B1Clr.B.ToString()) _
        .Replace("@R3", TEInit.Disp3_B2Clr.R.ToString()).Replace("@G3", TEInit.Disp3_B2Clr.G.ToString()).Replace("@B3", TEInit.Disp3_B2Clr.B.ToString())
    End Sub

    Private Sub TEDumpForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        '総ページ数に関するプロパティを設定
        eByteNumByPage = GetMaxByteNumByPage()
        ' Rounds up so a partial last page counts: 1000 bytes at 320 per page gives 4 pages. An
        ' empty array gives 0 pages.
        eAllPagesNum = Math.Ceiling(eBinaryData.Length / eByteNumByPage)
        ' Its one (empty) page keeps the scrollbar at 0.
        eVsb_Page.Maximum = Math.Max(eAllPagesNum - 1, 0)
        eLbl_Pages.Text = "/" & eAllPagesNum
    End Sub

    ''' <summary>
    ''' All display menu items share this handler, and ReDisp tells them apart.
    ''' </summary>
    Private Sub eTsMi_Disp_Items_Click(ByVal sender As Object, ByVal e As EventArgs) Handles eTsMi_Disp_Clr.Click, eTsMi_Disp_BNum.Click, eTsMi_Disp_Nota_Bin.Click, eTsMi_Disp_Nota_Dec.Click, eTsMi_Disp_Nota_Hex.Click, eTsMi_Disp_Str_None.Click, eTsMi_Disp_Str_SJis.Click, eTsMi_Disp_Str_Utf8.Click, eTsMi_Disp_Str_EucJp.Click
        ReDisp(sender)
    End Sub

    ''' <summary>
    ''' PageDown and PageUp move one page, Home and End jump to the first and last page. Example: on
    ''' index 2 of 5 pages, End gives 5-1-2 = 2, so page 4. A move that would leave the range is
    ''' ignored, and the key is then not marked handled.
    ''' </summary>
    Private Sub eRtb_Conts_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles eRtb_Conts.KeyDown
        Dim pageDelta As Integer = 0

        If e.KeyCode = Keys.PageDown Then
            pageDelta = 1
        ElseIf e.KeyCode = Keys.PageUp Then
            pageDelta = -1
        ElseIf e.KeyCode = Keys.Home Then
            pageDelta = -eVsb_Page.Value
        ElseIf e.KeyCode = Keys.End Then
            pageDelta = eAllPagesNum - 1 - eVsb_Page.Value
        End If

        If pageDelta <> 0 Then
            Dim pg As Integer = eVsb_Page.Value + pageDelta
            If pg >= 0 AndAlso pg < eAllPagesNum Then
                eVsb_Page.Value = pg
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub eTbx_Page_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles eTbx_Page.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim tbx As TextBox = CType(sender, TextBox)
            Dim pgIdx As Integer
            ' Accepts a 1-based page number. Text that does not parse, or is out of range, is
            ' replaced by the current page.
            Dim isPageNumOK As Boolean = Integer.TryParse(tbx.Text.Trim, pgIdx) _
            AndAlso (pgIdx > 0 AndAlso pgIdx <= eAllPagesNum)

            If isPageNumOK Then
                ' Setting Value raises ValueChanged, which redraws the page.
                eVsb_Page.Value = pgIdx - 1
            Else
                tbx.Text = eVsb_Page.Value + 1
            End If

            eRtb_Conts.Focus()
        End If
    End Sub

    Private Sub eVsb_Page_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles eVsb_Page.ValueChanged
        '現在のページ数を取得
        Dim page As Integer
        ' sender can be a boxed page index instead of the scrollbar; in that case the page box is
        ' left as it is.
        If TypeOf sender Is Integer Then
            page = CInt(sender)
        Else
            page = CType(sender, ScrollBar).Value
        End If

        'テキストボックスの現在のページ数を更新
        If Not TypeOf sender Is Integer Then
            eTbx_Page.Text = page + 1
        End If

        '表示開始バイトインデックスの設定、ダンプの実行
        eStartIdx = eByteNumByPage * page
        ' Example: page index 3 at 320 bytes per page starts the dump at byte 960.
        DoDump()
    End Sub

    '別スレッドでダンプ表示を実行する
    Public Sub DoDump()
        ' The dump runs on its own thread, one at a time, and every control access goes through Invoke.
        Dim t As New Thread(AddressOf DoDump_)
        ' The caller does not wait. The worker reads eStartIdx, eNota and the other settings when
        ' it runs, not when DoDump was called.
        t.Start()
    End Sub

    '画面に表示する
    Private Sub DoDump_()
        ' Settings are read inside the lock, so a waiting dump uses the values current when it
        ' gets the lock.
        SyncLock eDumpLock
        '-----この2メソッドの実行中は待機カーソル。
        Invoke(eSetCursor, Cursors.WaitCursor)

        '-----必要な変数の用意
        '文字を表示する設定なのか判定
        Dim bisShChrs As Boolean = Not eEnc Is Nothing

        'バイナリデータの内容を16進数形式にして出力
        Dim sb As New Text.StringBuilder
        'RTF制御コードの設定
        If eByClr Then
            ' Header, font table, colour table and content prefix open the RTF document that the
            ' closing brace added before writing completes.
            sb.Append(TEConst.RTF_HEAD)
            sb.Append(eRtfFontTbl)
            sb.Append(eRtfClrTbl)
            sb.Append(TEConst.RTF_PRE_CONTS)
        End If

        eSbChrs = New Text.StringBuilder '現在のバッファを初期化
        ' One page of bytes; the length check in the loop cuts the last page short.
        Dim lastIdx As Integer = eStartIdx + eByteNumByPage - 1 '最後のインデックス
        Dim dspByteNum As Integer = 0 '何バイト目なのか
        Dim crntChrIdx As Integer = eStartIdx '現在文字を収集しているのはどのインデックスからかの状況
        ' Goes 1 to 2 at the first character, then swaps between 2 and 3 at each new character, so
        ' all bytes of one character share a colour: a two-byte Shift_JIS character followed by a
        ' one-byte one gives 2,2,3. Without a text column it stays 1.
        Dim colorIdx As Integer = 1 '色分けに必要な色のインデックス
        For idx As Integer = eStartIdx To lastIdx
            System.Windows.Forms.Application.DoEvents()

            'バイナリデータの長さを超えているならば中断。
            If idx > eBinaryData.Length - 1 Then Exit For

            'バイト数が0ならばインデックスを出力
            If dspByteNum = 0 Then
                ' Five hex digits, e.g. byte 960 gives 003c0.
                AppendStrToSb(String.Format("{0:x5}", idx), sb, 1)
                AppendStrToSb(" ", sb, 1)
            End If

            '文字を表示するならば
            If bisShChrs And idx = crntChrIdx Then crntChrIdx = eAddChar(idx) : colorIdx = If(colorIdx = 2, 3, 2)

            'データを16進数かもしくは2進数で出力
            Dim bData As Byte = eBinaryData(idx)
            Dim strToDisp As String
            If eNota.Length < 1 Then
                ' Eight binary digits, e.g. 5 gives 00000101.
                strToDisp = Convert.ToString(bData, 2).PadLeft(8, "0")
            Else
                ' e.g. 10 gives 0a with {0:x2} and 010 with {0:d3}.
                strToDisp = String.Format(eNota, bData)
            End If
            AppendStrToSb(strToDisp, sb, colorIdx)
            AppendStrToSb(" ", sb, colorIdx)

            '１行のバイト数ごとに改行を入れる
            If dspByteNum = eByteNumByLine - 1 Then
                ' A character whose bytes run past the line end keeps its text on the line where
                ' it started. dspByteNum becomes -1 so that the increment makes it 0, which writes
                ' the next offset.
                AppendStrToSb(eSbChrs.ToString, sb, 1)
                AppendStrToSb(vbNewLine, sb, 1)
                eSbChrs = New Text.StringBuilder
                dspByteNum = -1
            End If
            dspByteNum += 1
        Next
        ' Pads the last, partial line so its text column lines up with full lines. Each missing
        ' byte takes its notation's width and a space: "xx " in hex. Example: 16 bytes per line with
        ' 10 shown in hex gives (16-10)*3 = 18 spaces.
        AppendStrToSb(String.Empty.PadLeft((eByteNumByLine - dspByteNum) * (If(eNota.Length < 1, 8, String.Format(eNota, 0).Length) + 1)), sb, 1)
        ' Flushes the text of the last partial line.
        AppendStrToSb(eSbChrs.ToString, sb, 1)

        '画面に反映させる
        Dim txtForRtb As String = sb.ToString
        If eByClr Then
            '書き込む時に\を、が追加されるRTF_CNV_ARR_STR_5C配列の各項目の文字列が存在する場合、1つ消し忘れているのを補う
            Dim rtfArr As String() = TEConst.RTF_CNV_ARR_STR_5C
            For Each rtf5 As String In rtfArr
                Application.DoEvents()
                txtForRtb = txtForRtb.Replace(rtf5, rtf5 + "\")
            Next
            Invoke(eSetTextToRtbConts, (txtForRtb + "}"), True) '{}で閉じないと書式が読み込まれない
        Else
            '文字列のみを書き込む
            Invoke(eSetTextToRtbConts, txtForRtb, False)
        End If
        '-----画面の選択を解除する。
        Invoke(eSetSelectOnRtb, 0, 0)

        '-----この2メソッドの終了後通常モードへ。
        Invoke(eSetCursor, Cursors.Default)
        End SyncLock
    End Sub

    '再表示が必要な時(文字色、文字列の散りワイの変更時)に実行する。
    '引数 - obj : 表示が変わった元
    Private Sub ReDisp(ByVal obj As Object)
        ' Pending window messages run before the settings change.
        System.Windows.Forms.Application.DoEvents()
        Dim tsmi As System.Windows.Forms.ToolStripMenuItem = CType(obj, System.Windows.Forms.ToolStripMenuItem)

        'チェック状態 = 色分けの設定
        If tsmi Is eTsMi_Disp_Clr Then
            ' The item's own checked state decides colouring, and it takes effect at the next
            ' dump.
            eByClr = tsmi.Checked

        ElseIf tsmi Is eTsMi_Disp_BNum Then
            '1行のバイト数を設定できるダイアログボックスを表示する
            Dim setByteNumForm As New TESetByteNumForm
            setByteNumForm.ByteNum = eByteNumByLine
            Dim ret As DialogResult = setByteNumForm.ShowDialog(Me)
            If ret = DialogResult.OK Then
                ' Example: going from 16 to 8 bytes per line with 20 lines halves a page to 160
                ' bytes and roughly doubles the page count. The page index stays, and eStartIdx is
                ' recomputed from it.
                eByteNumByLine = setByteNumForm.ByteNum
                ' Bytes per page and the page count follow the new line length; the page stays.
                TEDumpForm_Load(Me, EventArgs.Empty)
                eStartIdx = eByteNumByPage * eVsb_Page.Value
            End If
        Else
            'その他の項目は親を調べて処理
            Dim parTsmi As System.Windows.Forms.ToolStripMenuItem = CType(tsmi.OwnerItem, System.Windows.Forms.ToolStripMenuItem)

            '表記法
            If parTsmi Is eTsMi_Disp_Nota Then

                '表記法を設定
                eNota = tsmi.Tag

                '文字列表示
            ElseIf parTsmi Is eTsMi_Disp_Str Then

                '文字列設定をする場合は設定する
                Dim iEncCdNum As Integer = tsmi.Tag
                ' -1 turns the text column off; eAddChar keeps its last function but is not
                ' called.
                If iEncCdNum = -1 Then eEnc = Nothing _
                Else eEnc = System.Text.Encoding.GetEncoding(iEncCdNum)

                '文字を出す処理をするデリゲートにメソッドを入れる
                Select Case iEncCdNum
                    Case 932
                        eAddChar = AddressOf AddCharBySJis
                    Case 65001
                        eAddChar = AddressOf AddCharByUtf8
                    Case 51932
                        eAddChar = AddressOf AddCharByEucJp
                    ' Only the none item, with tag -1, reaches here. Colouring is switched off and
                    ' disabled, since the colours mark character boundaries.
                    Case Else
                        '色分け制限
                        eTsMi_Disp_Clr.Checked = False
                        eByClr = False
                End Select
                eTsMi_Disp_Clr.Enabled = Not iEncCdNum = -1
            End If

            '指定した項目のみチェックを入れる
            For Each st As System.Windows.Forms.ToolStripItem In parTsmi.DropDownItems
                If TypeOf st Is System.Windows.Forms.ToolStripMenuItem Then
                    CType(st, System.Windows.Forms.ToolStripMenuItem).Checked = (st Is tsmi)
                End If
            Next
        End If

        '再表示する
        DoDump()
    End Sub

    '連続して文字や記号を追加していくメソッド
    Private Sub AppendStrToSb(ByVal str As String, ByRef sb As Text.StringBuilder, ByVal clrIdx As Integer)
        ' Keeps its value across calls and across dumps. Each dump's last append uses colour 1,
        ' which matches the \cf1 that the header of DoDump_ sets, so the next dump stays in step.
        Static lastClrIdx As Integer = -1 '色分けに使う色のインデックス
        Dim strToAdd As String = str

        ' A colour control word is written only when the index changes, so a run in one colour
        ' shares one switch.
        If eByClr Then

            '現在の色の設定が違う
            If clrIdx <> lastClrIdx Then
                lastClrIdx = clrIdx
                sb.Append(TEConst.RTF_FR_COLOR)
                sb.Append(clrIdx)
                sb.Append(" "c)
            End If

            ' Only the text is escaped; the colour word written above stays as RTF.
            strToAdd = ConvertIntoRtf(strToAdd)
        End If
        sb.Append(strToAdd)
    End Sub

    'Rtfのコントロールコードの置き換えをする
    Private Function ConvertIntoRtf(ByVal str As String) As String
        Dim convertedRtf As String = str
        ' Each row is a pair with the search text in column 0 and its replacement in column 1,
        ' applied in row order.
        For i As Integer = 0 To TEConst.RTF_CNV_ARR_STR.GetLength(0) - 1
            convertedRtf = convertedRtf.Replace(TEConst.RTF_CNV_ARR_STR(i, 0), TEConst.RTF_CNV_ARR_STR(i, 1))
        Next
        ' Mono's RichTextBox reads raw non-ASCII characters in RTF as "?": they go as \uN? escapes,
        ' N the signed 16-bit code.
        Dim sb As New Text.StringBuilder
        For Each c As Char In convertedRtf
            If AscW(c) < 128 Then sb.Append(c) Else sb.Append("\u" & CShort(AscW(c) - If(AscW(c) > 32767, 65536, 0)) & "?")
        Next
        Return sb.ToString
    End Function

    'Shift_JISで表示している場合に呼ばれるメソッド
    '引数:idx 追加する文字のインデックス
    '戻り値 次に追加する文字の最初のインデックス
    Private Function AddCharBySJis(ByVal idx As Integer) As Integer
        ' Lead bytes 81–9F and E0–FC start a two-byte character and move the next start by two. A
        ' lead byte that is the last byte of the data is shown as 80 alone, and any other byte
        ' counts as one character.
        Dim retIdx As Integer = idx + 1
        Dim dat1 As Byte = eBinaryData(idx)
        Dim bytes As Byte()
        If (&H81 <= dat1 And dat1 <= &H9F) Or (&HE0 <= dat1 And dat1 <= &HFC) Then
            If idx < eBinaryData.Length - 1 Then
                bytes = New Byte() {dat1, eBinaryData(idx + 1)}
            Else '全角最後の文字が切れているとき
                dat1 = &H80
                bytes = New Byte(0) {dat1}
            End If
            retIdx += 1
        Else
            '半角ならば
            If TEUtil.IsAsciiCtrlCode(dat1) Then dat1 = &H80
            bytes = New Byte(0) {dat1}
        End If

        Dim chrs As Char() = eEnc.GetChars(bytes)
        eSbChrs.Append(chrs)

        Return retIdx
    End Function

    'UTF-8
    Private Function AddCharByUtf8(ByVal idx As Integer) As Integer
        Dim retIdx As Integer = idx
        Dim hexCd As Byte = eBinaryData(idx)
        ' Sequence length for this lead byte. A value of 0 or less adds no text and moves on by
        ' one byte.
        Dim placeInUtf8 = TEUtil.GetPlaceInUtf8Code(hexCd)

        If placeInUtf8 > 0 Then
            '先頭byteが普通の文字ならば
            Dim nextBytes(placeInUtf8 - 1) As Byte
            For i As Integer = 0 To placeInUtf8 - 1
                ' Reading past the array end stops the copy, and the remaining slots stay 0: a
                ' three-byte lead as the last byte gives {lead,0,0}.
                Try
                    nextBytes(i) = eBinaryData(idx + i)
                Catch
                    Exit For
                End Try
            Next
            'バックスラッシュ置換
            If placeInUtf8 = 1 And TEUtil.IsAsciiCtrlCode(nextBytes(0)) Then nextBytes = New Byte() {&HC2, &H80}

            'Byte配列を文字配列へ
            Dim chrs As Char() = eEnc.GetChars(nextBytes)
            eSbChrs.Append(chrs)
            ' Moves past the whole sequence, so continuation bytes are never treated as character
            ' starts.
            retIdx += placeInUtf8
        Else
            retIdx += 1
        End If

        Return retIdx
    End Function

    'EUC-JP
    Private Function AddCharByEucJp(ByVal idx As Integer) As Integer
        Dim retIdx As Integer = idx
        Dim hexCd As Byte = eBinaryData(idx)
        ' This count sets both how many bytes are decoded and how far the next character start
        ' moves.
        Dim byteCountInEuc = TEUtil.GetByteCountInEucCode(hexCd)

        Dim nextBytes(byteCountInEuc - 1) As Byte
        For i As Integer = 0 To byteCountInEuc - 1
            Try
                nextBytes(i) = eBinaryData(idx + i)
            Catch
                Exit For
            End Try
        Next
        'バックスラッシュ置換
        If byteCountInEuc = 1 And TEUtil.IsAsciiCtrlCode(nextBytes(0)) Then nextBytes(0) = &H80

        'Byte配列を文字配列へ
        Dim chrs As Char() = eEnc.GetChars(nextBytes)
        eSbChrs.Append(chrs)
        retIdx += byteCountInEuc

        Return retIdx
    End Function

    '１ページに最大に表示できるバイト数を求める
    Private Function GetMaxByteNumByPage() As Integer
        ' Lines are floor((height-20)/(font height+4)): a 400-pixel box with a 16-pixel font gives
        ' floor(380/20) = 19 lines, which is 304 bytes at 16 per line.
        GetMaxByteNumByPage = Math.Floor((eRtb_Conts.Height - 20) / (eRtb_Conts.Font.GetHeight + 4)) * eByteNumByLine
    End Function

    'RTBにテキストを入れる処理を別スレッドで呼ぶためのメソッド
    Private Sub SetTextToRtbConts(ByVal text As String, ByVal forRt As Boolean)
        ' Runs on the UI thread through Invoke from DoDump_. Rtf parses the string as RTF, while
        ' Text shows it literally.
        If forRt Then
            eRtb_Conts.Rtf = text
        Else
            eRtb_Conts.Text = text
        End If
    End Sub

    Private Sub SetSelectOnRtb(ByVal sp As Integer, ByVal len As Integer)
        ' Select(0, 0) puts the caret at the start with nothing selected.
        eRtb_Conts.Select(sp, len)
    End Sub

    Private Sub SetCursor(ByVal crsr As Cursor)
        ' Only the text box cursor changes.
        eRtb_Conts.Cursor = crsr
    End Sub

End Class
End Namespace
