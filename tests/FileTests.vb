Imports System.IO
Imports System.Text
Imports Bradanex.TableEditor

''' <summary>Opening and saving CSV and XML files through TEFileForm.</summary>
Public Class FileTests
    Inherits MainWindowTest

    ' File > Open > CSV (or XML when enc is Nothing): a new window (openNew) or rows added to the current tab.
    Friend Shared Function OpenCsv(ByVal parent As TEParentForm, ByVal filePath As String, ByVal enc As Encoding, ByVal header As Boolean,
                                   Optional ByVal openNew As Boolean = True, Optional ByVal delimiter As String = ",") As TEQueryTabPage
        ' Both counts are taken before the dialog is shown, so the wait further down ends either
        ' when a new child window appears or when a message is shown instead, for example an error
        ' that leaves the window count unchanged.
        Dim count As Integer = parent.MdiChildren.Length, shown As Integer = Messages.Count
        ' This is set up before the menu click below, which is what shows the TEFileForm this
        ' lambda fills in and confirms.
        OnDialog(Of TEFileForm)(Sub(f)
                                    f.FilePath = filePath
                                    ' Encoding, delimiter and header are only set for CSV; for XML
                                    ' (enc is Nothing) the form's own values are left as they are.
                                    If enc IsNot Nothing Then
                                        f.FileEnc = enc
                                        f.Dlmtr = delimiter
                                        f.HasHeader = header
                                    End If
                                    ' The radio button decides where the rows go: eRdo_Open for a
                                    ' new window, eRdo_Add for appending to the active tab.
                                    If openNew Then f.eRdo_Open.Checked = True Else f.eRdo_Add.Checked = True
                                    f.eBtn_OpSv.PerformClick()
                                End Sub)
        If enc Is Nothing Then parent.eTsMi_File_Open_Xml.PerformClick() Else parent.eTsMi_File_Open_Csv.PerformClick()
        ' Only a new window is waited for; after an add, callers wait on the status text
        ' themselves, as Utf8CsvWithoutHeaderIsAddedToTheCurrentTab does.
        If openNew Then WaitUntil(Function() parent.MdiChildren.Length > count OrElse Messages.Count > shown)
        Dim child As TEChildForm = TryCast(parent.ActiveMdiChild, TEChildForm)
        ' Nothing is returned when no TEChildForm is active; otherwise the active child's selected
        ' tab, which after an add is the tab that received the rows.
        Return If(child Is Nothing, Nothing, DirectCast(child.BtnTabControl1.SelectedTab, TEQueryTabPage))
    End Function

    ' The tab's File > Save > CSV (or XML when enc is Nothing) to filePath.
    Friend Shared Sub Save(ByVal uc As TEQueryTabPageUc, ByVal filePath As String, ByVal enc As Encoding, ByVal lfIndex As Integer, ByVal header As Boolean)
        ' This follows the same pattern as OpenCsv, but lfIndex picks the line-end entry of
        ' eCmb_LfCode: the save test shows index 1 writing LF and index 2 writing CR.
        OnDialog(Of TEFileForm)(Sub(f)
                                    f.FilePath = filePath
                                    If enc IsNot Nothing Then
                                        f.FileEnc = enc
                                        f.eCmb_LfCode.SelectedIndex = lfIndex
                                        f.HasHeader = header
                                    End If
                                    f.eBtn_OpSv.PerformClick()
                                End Sub)
        If enc Is Nothing Then uc.eTsMi_File_Save_Xml.PerformClick() Else uc.eTsMi_File_Save_Csv.PerformClick()
    End Sub

    ''' <summary>
    ''' Fields are joined with "," and rows with "|", so rows (1,x) and (2,y) give "1,x|2,y". A
    ''' field holding a comma is not escaped, so "あ,い" reads like two fields.
    ''' </summary>
    Private Shared Function Rows(ByVal table As DataTable) As String
        Return String.Join("|", table.Rows.Cast(Of DataRow)().Select(Function(r) String.Join(",", r.ItemArray)))
    End Function

    <Fact>
    Public Sub ShiftJisCsvWithHeaderAndCommentsOpensInANewWindow()
        Dim csvPath As String = Path.Combine(eDir, "sjis.csv")
        ' The "#" lines sit before the header and between data lines, so skipping is shown in both
        ' places; the quoted field holds a comma that must stay inside one value.
        File.WriteAllText(csvPath, "# comment" & vbCrLf & "名前,値" & vbCrLf & """あ,い"",1" & vbCrLf & "# another" & vbCrLf & "う,2" & vbCrLf, Encoding.GetEncoding(932))
        Dim tab As TEQueryTabPage = OpenCsv(eParent, csvPath, Encoding.GetEncoding(932), True)
        ' The new window's title is the full path of the file.
        Assert.Equal(csvPath, eParent.ActiveMdiChild.Text)
        Dim table As DataTable = tab.QtpUc.Data.FileDataTable
        ' The table is named after the file, without its extension.
        Assert.Equal("sjis", table.TableName)
        Assert.Equal(New String() {"名前", "値"}, table.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToArray())
        ' Two data rows remain after the two comment lines and the header, and the quoted "あ,い"
        ' stays one field next to 1.
        Assert.Equal("あ,い,1|う,2", Rows(table))
        Assert.False(tab.QtpUc.eTsMi_Ope_TblUd.Enabled)
    End Sub

    <Fact>
    Public Sub Utf8CsvWithoutHeaderIsAddedToTheCurrentTab()
        Dim csvPath As String = Path.Combine(eDir, "utf8.csv")
        ' The file uses LF-only line ends, ";" as the delimiter and no header line.
        File.WriteAllText(csvPath, "1;x" & vbLf & "2;ü" & vbLf, Encoding.UTF8)
        Dim tab As TEQueryTabPage = OpenCsv(eParent, csvPath, Encoding.UTF8, False, delimiter:=";")
        Assert.Equal("1,x|2,ü", Rows(tab.QtpUc.Data.FileDataTable))
        ' Without a header, the columns are named from Column0 upward.
        Assert.Equal("Column0", tab.QtpUc.DataGridView1.Columns(0).HeaderText)

        ' With openNew False the rows are appended to the active tab. OpenCsv does not wait in
        ' that case, hence the wait on the status text, which reports 2 rows added and 4 in total.
        OpenCsv(eParent, csvPath, Encoding.UTF8, False, False, ";")
        WaitUntil(Function() tab.QtpUc.ToolStripStatusLabel1.Text = "2件追加しました (総数:4件)")
        Assert.Equal("1,x|2,ü|1,x|2,ü", Rows(tab.QtpUc.Data.FileDataTable))
        Assert.Equal(1, eParent.MdiChildren.Length)
    End Sub

    <Fact>
    Public Sub PreviewShowsTheFileInTheChosenEncoding()
        Dim csvPath As String = Path.Combine(eDir, "preview.csv")
        ' The file is written in code page 51932 (EUC-JP), and its 5000-character second line is
        ' long enough for the preview to be cut off.
        File.WriteAllBytes(csvPath, Encoding.GetEncoding(51932).GetBytes("列,値" & vbLf & New String("x"c, 5000)))
        Dim form As New TEFileForm(TEConst.FileFormat.CSV, True)
        form.FilePath = csvPath
        ' The private KeyDown handler is called with Return, as pressing Enter in the path box
        ' would, so the preview is loaded.
        CallPrivate(form, "eCmb_FilePath_KeyDown", form.eCmb_FilePath, New KeyEventArgs(Keys.Return))
        ' Choosing EUC-JP re-reads the preview. The file's LF shows as CRLF, and the cut text ends
        ' with the "(以下略)" marker.
        form.eRdo_EucJp.Checked = True
        Assert.StartsWith("列,値" & vbCrLf & "xxx", form.eTbx_Disp.Text)
        Assert.EndsWith("x" & vbCrLf & "...(以下略)", form.eTbx_Disp.Text)
        ' The radio button is also what sets FileEnc.
        Assert.Equal(51932, form.FileEnc.CodePage)
    End Sub

    <Fact>
    Public Sub EmptyPathAndUnknownCodePageAreRefused()
        ' Visible is recorded inside the handler, while the dialog is still shown; after the click
        ' that shows it there is nothing left to check.
        Dim stillOpen As New List(Of Boolean)
        OnDialog(Of TEFileForm)(Sub(f)
                                    ' A path made only of blanks is refused like an empty one.
                                    f.FilePath = "  "
                                    f.eBtn_OpSv.PerformClick()
                                    ' Each refusal shows a message and leaves the dialog open, so
                                    ' the handler waits for the message count before checking
                                    ' Visible and trying the next case.
                                    WaitUntil(Function() Messages.Count = 1)
                                    stillOpen.Add(f.Visible)
                                    f.FilePath = Path.Combine(eDir, "any.csv")
                                    f.eRdo_CodePage.Checked = True
                                    f.eCmb_CodePage.Text = "no-such-code"
                                    f.eBtn_OpSv.PerformClick()
                                    WaitUntil(Function() Messages.Count = 2)
                                    stillOpen.Add(f.Visible)
                                    ' Cancel closes the dialog without opening anything, so no
                                    ' child window exists afterwards.
                                    f.eBtn_Cancel.PerformClick()
                                End Sub)
        eParent.eTsMi_File_Open_Csv.PerformClick()
        Assert.Equal(New String() {"ファイルを指定してください", "有効なコードページを指定してください"}, Messages.ToArray())
        Assert.Equal(New Boolean() {True, True}, stillOpen.ToArray())
        Assert.Empty(eParent.MdiChildren)
    End Sub

    <Fact>
    Public Sub CsvIsSavedWithQuotingLineEndAndEncoding()
        Dim csvPath As String = Path.Combine(eDir, "in.csv")
        File.WriteAllText(csvPath, "A,B" & vbCrLf & "plain,1" & vbCrLf, Encoding.UTF8)
        Dim uc As TEQueryTabPageUc = OpenCsv(eParent, csvPath, Encoding.UTF8, True).QtpUc
        Dim table As DataTable = uc.Data.FileDataTable
        ' The added values cover an embedded quote, a space, a comma, a line feed and an empty
        ' string.
        table.Rows.Add("a""b", "c d")
        table.Rows.Add("e,f", "g" & vbLf & "h")
        table.Rows.Add("あ", "")

        Dim outPath As String = Path.Combine(eDir, "out.csv")
        ' An existing file makes the save ask before overwriting; MessageAnswer = Yes answers that
        ' question.
        File.WriteAllText(outPath, "old")
        MessageAnswer = DialogResult.Yes
        Save(uc, outPath, Encoding.GetEncoding(932), 1, True)
        Assert.Equal(New String() {"out.csv は既に存在します。" & vbCrLf & "上書きしますか?", "保存しました。"}, Messages.ToArray())
        ' A field with a quote, comma, space or LF is wrapped in quotes with inner quotes doubled,
        ' so a"b is written as "a""b". Plain values and the empty string are written bare, which
        ' makes the last row "あ,".
        Assert.Equal("A,B" & vbLf & "plain,1" & vbLf & """a""""b"",""c d""" & vbLf & """e,f"",""g" & vbLf & "h""" & vbLf & "あ," & vbLf,
                     File.ReadAllText(outPath, Encoding.GetEncoding(932)))

        ' The first save's messages are cleared, and the answer is set again for the second
        ' overwrite question.
        ClearMessages()
        MessageAnswer = DialogResult.Yes
        Save(uc, outPath, Encoding.UTF8, 2, False)
        ' With header False the first line is the first data row, and lfIndex 2 ends it with CR;
        ' Substring(0, 8) is "plain,1" plus that one character.
        Assert.Equal("plain,1" & vbCr, File.ReadAllText(outPath, Encoding.UTF8).Substring(0, 8))
    End Sub

    <Fact>
    Public Sub XmlSavedFromATabOpensAgainWithTheSameRows()
        Dim csvPath As String = Path.Combine(eDir, "round.csv")
        ' "<&>" checks that characters special to XML survive the round trip.
        File.WriteAllText(csvPath, "A,B" & vbCrLf & "1,x y" & vbCrLf & "2,<&>" & vbCrLf, Encoding.UTF8)
        Dim uc As TEQueryTabPageUc = OpenCsv(eParent, csvPath, Encoding.UTF8, True).QtpUc
        Dim xmlPath As String = Path.Combine(eDir, "round.xml")
        ' Nothing for enc selects the XML menu item, and Save then ignores lfIndex and header.
        Save(uc, xmlPath, Nothing, 0, False)
        Assert.Equal("保存しました。", Messages.Single())

        Dim tab As TEQueryTabPage = OpenCsv(eParent, xmlPath, Nothing, False)
        ' Opening the XML adds no message of its own.
        Assert.Equal(New String() {"保存しました。"}, Messages.ToArray())
        Assert.Equal(2, eParent.MdiChildren.Length)
        Assert.Equal("1,x y|2,<&>", Rows(tab.QtpUc.Data.FileDataTable))
    End Sub

End Class
