Imports System.IO
Imports Bradanex.TableEditor

''' <summary>Binary cells of a query on a table with a BLOB column.</summary>
Public Class BinaryTests
    Inherits MainWindowTest

    ''' <summary>
    ''' The query tab for SELECT * FROM sample on b.db, built anew in each constructor. Row 0 of its
    ''' data column holds the bytes {1, 2} and row 1 holds NULL, as CreateSample inserts them.
    ''' </summary>
    Private ReadOnly eUc As TEQueryTabPageUc
    ''' <summary>
    ''' TEInit is shared by all tests. One test points File_BinaryPlayer at a shell script, so the
    ''' value is saved here and put back in Dispose; later tests then use the built-in player again.
    ''' </summary>
    Private ReadOnly ePlayer As String = TEInit.File_BinaryPlayer

    Public Sub New()
        Dim child As TEChildForm = DatabaseTests.CreateSample(eParent, Path.Combine(eDir, "b.db"))
        eUc = DatabaseTests.Query(child, "SELECT * FROM sample").QtpUc
    End Sub

    Public Overrides Sub Dispose()
        TEInit.File_BinaryPlayer = ePlayer
        ' The dump and player windows are not closed by MyBase.Dispose. Cast(Of Form) lets the two
        ' differently typed sequences be joined. ToArray copies them first, because each Close
        ' removes a form from OpenForms while the loop runs.
        For Each f As Form In Application.OpenForms.OfType(Of TEDumpForm)().Cast(Of Form)().Concat(Application.OpenForms.OfType(Of TEMediaPlayerForm)()).ToArray()
            f.Close()
        Next
        MyBase.Dispose()
    End Sub

    ' The binary cell of a row, chosen as a right-click on it chooses it.
    Private Function SelectData(ByVal rowIdx As Integer) As DataGridViewCell
        Dim cell As DataGridViewCell = eUc.DataGridView1.Rows(rowIdx).Cells("data")
        ' Clearing first leaves this cell as the only selected one, so the binary menu items act
        ' on it and not on a cell left selected before.
        eUc.DataGridView1.ClearSelection()
        cell.Selected = True
        Return cell
    End Function

    <Fact>
    Public Sub RightClickOpensTheBinaryMenuWhoseStoreAndExtractUseFiles()
        Dim cell As DataGridViewCell = eUc.DataGridView1.Rows(1).Cells("data")
        ' A right button release at (2, 2) inside row 1, whose data is NULL. The menu opens and
        ' selects the cell, but Extract stays disabled because there are no bytes to write.
        CallPrivate(eUc, "DataGridView1_CellMouseUp", eUc.DataGridView1, New DataGridViewCellMouseEventArgs(cell.ColumnIndex, 1, 2, 2, New MouseEventArgs(MouseButtons.Right, 1, 2, 2, 0)))
        Assert.True(eUc.eCms_BinaryCell.Visible)
        Assert.True(cell.Selected)
        Assert.False(eUc.eTspMi_BinaryCell_Binary_Extract.Enabled)
        eUc.eCms_BinaryCell.Close()
        ' The main menu's Extract finds no bytes in the empty cell.
        eUc.eTsMi_Ope_Binary_Extract.PerformClick()
        Assert.Empty(Messages)

        ' Built now so the same right-click can be replayed once the cell holds bytes.
        Dim rightClick As New DataGridViewCellMouseEventArgs(cell.ColumnIndex, 1, 2, 2, New MouseEventArgs(MouseButtons.Right, 1, 2, 2, 0))
        Dim source As String = Path.Combine(eDir, "in.bin")
        File.WriteAllBytes(source, New Byte() {7, 8, 9})
        ' The Store item's file dialog is answered with in.bin. Its three bytes become the cell
        ' value.
        OnFileDialog(source)
        eUc.eTspMi_BinaryCell_Binary_Store.PerformClick()
        Assert.Equal(New Byte() {7, 8, 9}, cell.Value)

        ' Right-clicking again lets the menu see the filled cell, which enables Extract.
        CallPrivate(eUc, "DataGridView1_CellMouseUp", eUc.DataGridView1, rightClick)
        OnFileDialog(Path.Combine(eDir, "out.bin"))
        eUc.eTspMi_BinaryCell_Binary_Extract.PerformClick()
        ' Single also checks that Extract gave exactly one notice and nothing else.
        Assert.Equal("抽出しました。", Messages.Single())
        Assert.Equal(New Byte() {7, 8, 9}, File.ReadAllBytes(Path.Combine(eDir, "out.bin")))

        ' Storing from the path named null through the main menu leaves DBNull.Value in the cell.
        OnFileDialog(Path.Combine(eDir, "null"))
        eUc.eTsMi_Ope_Binary_Store.PerformClick()
        Assert.Equal(DBNull.Value, cell.Value)
    End Sub

    <Fact>
    Public Sub DumpShowsTheNotationsTextColumnsAndPages()
        ' 300 bytes, all zero except the first eight: UTF-8 gives 48 65 6c 6c 6f for Hello and e3
        ' 81 82 for あ. These are the eight values the first dump line must begin with.
        Dim bytes As Byte() = New Byte(299) {}
        Text.Encoding.UTF8.GetBytes("Helloあ").CopyTo(bytes, 0)
        SelectData(0).Value = bytes
        eUc.eTspMi_BinaryCell_Binary_Dump.PerformClick()
        Dim dump As TEDumpForm = Application.OpenForms.OfType(Of TEDumpForm)().Single()
        Dim rtb As RichTextBox = dump.eRtb_Conts
        ' The dump fills its box asynchronously, so the check polls. The second function supplies
        ' the first 60 characters of the box to report if the wait runs out. Offsets are written
        ' as five hex digits.
        WaitUntil(Function() rtb.Text.StartsWith("00000 48 65 6c 6c 6f e3 81 82 00"), Function() rtb.Text.Substring(0, Math.Min(60, rtb.Text.Length)))
        Assert.Equal("300 バイト", dump.Text)

        dump.eTsMi_Disp_Nota_Dec.PerformClick()
        ' In decimal each byte takes three digits: 0x48 is 072 and 0xe3 is 227.
        WaitUntil(Function() rtb.Text.StartsWith("00000 072 101 108 108 111 227 129 130 000"))
        dump.eTsMi_Disp_Nota_Bin.PerformClick()
        ' In binary each byte takes eight digits: 0x48 is 01001000 and 0x65 is 01100101.
        WaitUntil(Function() rtb.Text.StartsWith("00000 01001000 01100101 "))
        dump.eTsMi_Disp_Nota_Hex.PerformClick()
        dump.eTsMi_Disp_Str_Utf8.PerformClick()
        ' With the UTF-8 text column on, the first line's eight text bytes read as Helloあ. The
        ' zero bytes after them on that line each show as U+0080, eight of them. Splitting on LF
        ' and trimming CR accepts either line ending.
        WaitUntil(Function() rtb.Text.Split(ChrW(10))(0).TrimEnd(ChrW(13)).EndsWith("00 Helloあ" & New String(ChrW(&H80), 8)))
        dump.eTsMi_Disp_Clr.PerformClick()
        ' Each character's bytes take the next of the two colours.
        WaitUntil(Function()
                      ' Position 6 is the first digit of the first byte, just after "00000 ". It
                      ' belongs to H, the first character, so it takes the first colour.
                      rtb.Select(6, 1)
                      Return rtb.SelectionColor.ToArgb() = TEInit.Disp3_B1Clr.ToArgb()
                  End Function)
        ' Position 9 is the first digit of 0x65. It belongs to e, the second character, so it
        ' takes the second colour.
        rtb.Select(9, 1)
        Assert.Equal(TEInit.Disp3_B2Clr.ToArgb(), rtb.SelectionColor.ToArgb())
        ' Dumps started before the last one ends, as quick clicks start them, each show the page whole.
        Dim whole As String = rtb.Rtf
        For i As Integer = 1 To 6
            dump.DoDump()
        Next
        ' A fixed wait rather than a condition, because the check is that nothing changes. Any of
        ' the six overlapping dumps that wrote a partial or mixed page would leave an Rtf that
        ' differs from the captured one.
        Dim limit As DateTime = DateTime.Now.AddSeconds(2)
        WaitUntil(Function() DateTime.Now > limit)
        Assert.Equal(whole, rtb.Rtf)

        ' PageDown shows the next page, whose first offset is one page of bytes on.
        Dim perPage As Integer = CInt(GetPrivate(dump, "eByteNumByPage"))
        CallPrivate(dump, "eRtb_Conts_KeyDown", rtb, New KeyEventArgs(Keys.PageDown))
        ' The new first offset is the page size in five hex digits; for example, 256 bytes a page
        ' would give "00100 ". The page box counts from 1.
        WaitUntil(Function() rtb.Text.StartsWith(String.Format("{0:x5} ", perPage)))
        Assert.Equal("2", dump.eTbx_Page.Text)
        CallPrivate(dump, "eRtb_Conts_KeyDown", rtb, New KeyEventArgs(Keys.Home))
        ' Home returns to offset 0.
        WaitUntil(Function() rtb.Text.StartsWith("00000 "))
    End Sub

    <Fact>
    Public Sub AnEmptyValueDumpsAnEmptyPageAndJapaneseTextShowsInColour()
        ' An empty array, not DBNull, so a dump window still opens and reports 0 bytes with its
        ' page bar at 0.
        SelectData(0).Value = New Byte() {}
        eUc.eTspMi_BinaryCell_Binary_Dump.PerformClick()
        Dim dump As TEDumpForm = Application.OpenForms.OfType(Of TEDumpForm)().Single()
        Assert.Equal("0 バイト", dump.Text)
        Assert.Equal(0, dump.eVsb_Page.Value)
        dump.Close()

        ' Code page 932 is Shift_JIS, which encodes each of these five characters in two bytes.
        ' The text only appears once the Shift_JIS column is chosen.
        SelectData(0).Value = Text.Encoding.GetEncoding(932).GetBytes("日本語の表")
        eUc.eTspMi_BinaryCell_Binary_Dump.PerformClick()
        dump = Application.OpenForms.OfType(Of TEDumpForm)().Single()
        dump.eTsMi_Disp_Str_SJis.PerformClick()
        WaitUntil(Function() dump.eRtb_Conts.Text.Contains("日本語の表"))
        dump.eTsMi_Disp_Clr.PerformClick()
        WaitUntil(Function()
                      ' Position 6 is the first byte of 日, the first character, so it takes the
                      ' first colour.
                      dump.eRtb_Conts.Select(6, 1)
                      Return dump.eRtb_Conts.SelectionColor.ToArgb() = TEInit.Disp3_B1Clr.ToArgb()
                  End Function)
        Assert.Contains("日本語の表", dump.eRtb_Conts.Text)
    End Sub

    <Fact>
    Public Sub BytesPerLineBelowOneAreRefused()
        ' Forty zero bytes, enough to fill several lines at eight bytes a line.
        SelectData(0).Value = New Byte(39) {}
        eUc.eTspMi_BinaryCell_Binary_Dump.PerformClick()
        Dim dump As TEDumpForm = Application.OpenForms.OfType(Of TEDumpForm)().Single()
        Dim stillOpen As Boolean
        ' The handler runs while the byte-count dialog is shown. 0 is refused with a message and
        ' the dialog stays visible; then 8 is accepted, which closes it.
        OnDialog(Of TESetByteNumForm)(Sub(f)
                                          f.eTbx_BNum.Text = "0"
                                          f.eBtn_Ok.PerformClick()
                                          WaitUntil(Function() Messages.Count = 1)
                                          stillOpen = f.Visible
                                          f.eTbx_BNum.Text = "8"
                                          f.eBtn_Ok.PerformClick()
                                      End Sub)
        dump.eTsMi_Disp_BNum.PerformClick()
        Assert.Equal("１以上の整数を指定してください。", Messages.Single())
        Assert.True(stillOpen)
        ' With eight bytes a line, line index 1 starts at offset 8 and holds eight zero bytes.
        WaitUntil(Function() dump.eRtb_Conts.Text.Split(ChrW(10))(1).StartsWith("00008 00 00 00 00 00 00 00 00 "))
    End Sub

    <Fact>
    Public Sub PlayShowsTheBytesInThePlayerOrHandsThemToTheSetProgram()
        SelectData(0)
        eUc.eTspMi_BinaryCell_Binary_Play.PerformClick()
        ' Play writes the cell's bytes, {1, 2} from row 0, to tmpbd.wm in the program's startup
        ' folder.
        Dim tempFile As String = Path.Combine(Application.StartupPath, "tmpbd.wm")
        Assert.Equal(New Byte() {1, 2}, File.ReadAllBytes(tempFile))
        Dim player As TEMediaPlayerForm = Application.OpenForms.OfType(Of TEMediaPlayerForm)().Single()
        ' The player's Text carries the file path and the byte count, joined by CRLF.
        Assert.Equal(tempFile & vbCrLf & "2 バイト", player.AxWindowsMediaPlayer1.Text)
        Dim states As New List(Of Integer)
        ' The handler is added only after the first play. It therefore records the second click
        ' alone, which reuses the same window and goes through play states 1 then 3: stopped, then
        ' playing, in Windows Media Player's numbering.
        AddHandler player.AxWindowsMediaPlayer1.PlayStateChange, Sub(s, e) states.Add(e.newState)
        eUc.eTspMi_BinaryCell_Binary_Play.PerformClick()
        Assert.Same(player, Application.OpenForms.OfType(Of TEMediaPlayerForm)().Single())
        Assert.Equal(New Integer() {1, 3}, states.ToArray())

        ' A set player gets the quoted path of the same file.
        Dim script As String = Path.Combine(eDir, "player.sh")
        ' The script writes its first argument, unchanged and without a newline, to args.txt. If
        ' the path arrived split into several arguments, only part of it would be written.
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "printf %s ""$1"" > """ & eDir & "/args.txt""" & vbLf)
        ' The script must be executable for the program to start it directly.
        Process.Start("chmod", "+x " & script).WaitForExit()
        TEInit.File_BinaryPlayer = script
        eUc.eTspMi_BinaryCell_Binary_Play.PerformClick()
        WaitUntil(Function() File.Exists(Path.Combine(eDir, "args.txt")))
        Assert.Equal(tempFile, File.ReadAllText(Path.Combine(eDir, "args.txt")).Trim())
    End Sub

End Class
