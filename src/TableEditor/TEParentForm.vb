' Main MDI window of a table editor: it opens child windows for database connections or for XML
' and CSV files and merges each active child's menus and toolbars into its own. Connection and
' file dialogs are created once, kept in Static locals and reused, and their result is handed to
' TEChildFormFactory with callbacks for status display and for reopening a child. When the active
' child changes, MdiChildActivate reverts every strip merged before, merges the new child's strips
' and its selected tab page's strips, and records them in eMergedStrips for the next revert.
' Window-menu items carry either an MdiLayout or a child Form in their Tag, set up beforehand and
' read back on click.
Namespace TableEditor
Public Class TEParentForm

#Region " コンストラクタ "
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        SetControls()
    End Sub
#End Region

#Region " TEParentForm_Load --- 起動時処理 "
    Private Sub TEParentForm_Load( _
                                ByVal sender As System.Object, _
                                ByVal e As System.EventArgs _
                                ) Handles Me.Load
        ' The connection dialog and its first child window are shown at startup only when this
        ' setting is on; otherwise the user starts from the menus.
        If TEInit.Mov_OpenConForm Then
            DispChildForm()
        End If
    End Sub
#End Region

#Region " メニュー項目イベントハンドラ "
    '--- ファイルメニュー ---------------------------------------------------------------
#Region " eTsMi_File_Open_Xml_Click --- ファイル > 開く > XML "
    Private Sub eTsMi_File_Open_Xml_Click( _
                                        ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs _
                                        ) Handles eTsMi_File_Open_Xml.Click
        ' Both Open items share one routine; the format value picks which cached file dialog is
        ' shown and whether CSV options are read.
        OpenOrAddFileData(TEConst.FileFormat.XML)
    End Sub
#End Region
#Region " eTsMi_File_Open_Csv_Click --- ファイル > 開く > CSV "
    Private Sub eTsMi_File_Open_Csv_Click( _
                                        ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs _
                                        ) Handles eTsMi_File_Open_Csv.Click

        OpenOrAddFileData(TEConst.FileFormat.CSV)

    End Sub
#End Region
#Region " eTsMi_File_Quit_Click --- ファイル > 終了 "
    Private Sub eTsMi_File_Quit_Click( _
                                    ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs _
                                    ) Handles eTsMi_File_Quit.Click
        Me.Close()
    End Sub
#End Region
    '--- 接続メニュー -------------------------------------------------------------------
#Region " eTsItm_Con_Set_Click --- 接続 > 設定 / データベースに接続 "
    Private Sub eTsItm_Con_Set_Click( _
                                    ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs _
                                    ) Handles eTsMi_Con_Set.Click, _
                                                eTspBtn_Con_Set.Click
        ' Shared by the menu item and the toolbar button; each click can open one more connection
        ' window beside the existing ones.
        DispChildForm()
    End Sub
#End Region
    '--- ウィンドウメニュー -------------------------------------------------------------
#Region " eTsMi_Win_DropDownOpened --- 子画面タイトルをメニュー項目に追加 "
    Private Sub eTsMi_Win_DropDownOpened( _
                                        ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs _
                                        ) Handles eTsMi_Win.DropDownOpened
        AddWinTitleToWinMenu()
    End Sub
#End Region
#Region " eTsItm_Win_Items_Click --- メニュー項目/ボタンのイベントハンドラ "
    Private Sub eTsItm_Win_Items_Click( _
                                        ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs _
                                        ) Handles eTsMi_Win_Cas.Click, _
                                                    eTsMi_Win_Ver.Click, _
                                                    eTsMi_Win_Hor.Click, _
                                                    eTsMi_Win_Arr.Click, _
                                                    eTspBtn_Win_Cas.Click, _
                                                    eTspBtn_Win_Ver.Click, _
                                                    eTspBtn_Win_Hor.Click
        ' Each of these items has an MdiLayout stored in its Tag by SetControls, so one handler
        ' serves every layout command.
        SetLayoutMdi(DirectCast(sender, ToolStripItem))
    End Sub
#End Region
#Region " eTsMi_Win_Min_Click --- ウィンドウの最小化"
    Private Sub eTsMi_Win_Min_Click( _
                                ByVal sender As System.Object, _
                                ByVal e As System.EventArgs _
                                ) Handles eTsMi_Win_Min.Click

        SetAllChildFormsMin()
    End Sub 'eTsMi_Win_Min_Click
#End Region
#Region " eTsMi_Win_cfItems_Click --- ウィンドウメニュー項目をアクティブに"
    ''' <summary>
    ''' Not bound by Handles; AddWinTitleToWinMenu attaches it to each generated child-title item.
    ''' </summary>
    Private Sub eTsMi_Win_CfItems_Click( _
                                    ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs)

        ' The Tag holds the child form the menu item was built for.
        Dim cForm As Form = DirectCast(DirectCast(sender, ToolStripItem).Tag, Form)

        cForm.Activate()

        ' Activation alone leaves a minimized child as an icon, so it is also restored to normal
        ' size.
        If cForm.WindowState = FormWindowState.Minimized Then
            cForm.WindowState = FormWindowState.Normal
        End If

    End Sub 'eTsMi_Win_cfItems_Click
#End Region
    '--- ヘルプメニュー -------------------------------------------------------------------
#Region " eTsMi_Help_Ver_Click --- ヘルプ > バージョン情報 "
    Private Sub eTsMi_Help_Ver_Click( _
                                    ByVal sender As Object, _
                                    ByVal e As System.EventArgs _
                                    ) Handles eTsMi_Help_Ver.Click

        DispVersionInfoForm()

    End Sub
#End Region
#End Region

#Region " その他のフォームイベントハンドラ "
#Region " TEParentForm_MdiChildActivate --- アクティブ子画面にメニュー・ツールバーを表示 "
    Private Sub TEParentForm_MdiChildActivate( _
                                    ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs _
                                    ) Handles Me.MdiChildActivate
        ' ActiveMdiChild is Nothing once the last child closes, and the Nothing is passed on so
        ' every merged strip is reverted and the child-only menus are hidden.
        Dim cf As TEChildForm = DirectCast(Me.ActiveMdiChild, TEChildForm)
        ReMergeMenuAndToolStrip(cf)
    End Sub
#End Region
#Region " eRtb_Popup_ContentsResized --- Popup入力ｵﾌﾞｼﾞｪｸﾄ"
    Private Sub eRtb_Popup_ContentsResized( _
                                            ByVal sender As System.Object, _
                                            ByVal e As System.Windows.Forms.ContentsResizedEventArgs _
                                            ) Handles eRtb_Popup.ContentsResized
        ' The popup panel grows or shrinks to the text's laid-out size, so the whole content shows
        ' without scrollbars.
        ePnl_Popup.Size = e.NewRectangle.Size
    End Sub 'eRtb_Popup_ContentsResized
#End Region
#Region " eRtb_Popup_KeyDown"
    Private Sub eRtb_Popup_KeyDown( _
                                    ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.KeyEventArgs _
                                    ) Handles eRtb_Popup.KeyDown
        ' Escape closes the popup; this works because PopupConInfo gives the text box focus.
        If e.KeyCode = Keys.Escape Then
            Me.ePnl_Popup.Visible = False
        End If
    End Sub 'eRtb_Popup_KeyDown
#End Region
#Region " eRtb_Popup_MouseLeave"
    Private Sub eRtb_Popup_MouseLeave( _
                                    ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs _
                                    ) Handles eRtb_Popup.MouseLeave
        ' Moving the mouse off the text closes the popup; PopupConInfo places it under the cursor
        ' so it is not closed at once.
        ePnl_Popup.Visible = False
    End Sub 'eRtb_Popup_MouseLeave
#End Region
#End Region

#Region " セットアップ "
    Private Sub SetControls()
        Me.Text = TEConst.FORM_TITLE_PARENT

        ' The Tags are read back by SetLayoutMdi with CType; menu item and toolbar button of the
        ' same layout carry the same value, and only the menu has ArrangeIcons.
        eTsMi_Win_Cas.Tag = MdiLayout.Cascade
        eTsMi_Win_Ver.Tag = MdiLayout.TileVertical
        eTsMi_Win_Hor.Tag = MdiLayout.TileHorizontal
        eTspBtn_Win_Cas.Tag = MdiLayout.Cascade
        eTspBtn_Win_Ver.Tag = MdiLayout.TileVertical
        eTspBtn_Win_Hor.Tag = MdiLayout.TileHorizontal
        eTsMi_Win_Arr.Tag = MdiLayout.ArrangeIcons

        ' No child exists at startup, so the Window menu and its toolbar buttons start hidden
        ' until ReMergeMenuAndToolStrip shows them.
        SetVisibleToWinTsItems(False)

        ' (当面)これらのメニューは使用しないので非表示
        Me.eTsMi_Ope.Visible = False
        Me.eTsMi_Disp.Visible = False

    End Sub 'SetControls
#End Region

#Region " ウィンドウ関連 "
#Region " SetVisibleToWinTsItems --- ウィンドウメニュー、ツールボタンの表示制御"
    Private Sub SetVisibleToWinTsItems(ByVal b As Boolean)

        ' The Window menu and its three layout buttons with their separator are always shown or
        ' hidden together.
        eTsMi_Win.Visible = b

        ToolStripSeparator1.Visible = b
        eTspBtn_Win_Cas.Visible = b
        eTspBtn_Win_Ver.Visible = b
        eTspBtn_Win_Hor.Visible = b

    End Sub 'SetVisibleToWinTsItems
#End Region
#Region " AddWinTitleToWinMenu --- メニュー項目を追加 "
    Private Sub AddWinTitleToWinMenu()
        ' The first seven entries (indices 0 to 6) are fixed commands; every entry from index 7 on
        ' is a child title built by the previous call.
        Dim tscs As ToolStripItemCollection = eTsMi_Win.DropDownItems

        ' 前回の子画面のタイトルメニューを削除
        For i As Integer = tscs.Count - 1 To 7 Step -1 '0-6 は固定メニュー
            ' Removing from the end keeps the remaining indices valid; with 10 entries, indices 9,
            ' 8 and 7 go and 7 remain.
            tscs.RemoveAt(i)
        Next

        ' 子画面のタイトルをウィンドウメニューに追加
        For Each cf As Form In Me.MdiChildren
            Dim tsMi As New ToolStripMenuItem()
            tsMi.Text = cf.Text
            ' The active child's title gets a check mark.
            tsMi.Checked = (cf Is ActiveMdiChild)
            tsMi.Tag = cf
            AddHandler tsMi.Click, AddressOf eTsMi_Win_CfItems_Click
            tscs.Add(tsMi)
        Next

    End Sub 'AddWinTitleToWinMenu
#End Region
#End Region

#Region " 画面準備 / ファイル関連 "
#Region " DispChildForm --- 子画面の表示 "
    Private Sub DispChildForm()

        ' Nothing means the dialog was not confirmed with OK, and no child window is created.
        Dim dbConInfo As TEDbConInfo = SpecifyDbConnection()
        If dbConInfo Is Nothing Then Exit Sub

        Dim childFormFactory As New TEChildFormFactory(Me, dbConInfo)
        childFormFactory.eShowStatusSigns = _
                                New TEChildFormFactory.ShowStatusSignsDelegate(AddressOf ShowStatusSigns)
        ' The delegate's signature decides which DispChildForm overload is bound here, letting the
        ' factory open another child through this form.
        childFormFactory.eDispChildForm = _
                                New TEChildFormFactory.DispChildFormDelegate(AddressOf Me.DispChildForm)
        childFormFactory.ConnectAndDisp()

    End Sub 'DispChildForm
#End Region
#Region " OpenOrAddFileData --- データのオープンまたは現在のシートにデータ追加"
    Private Sub OpenOrAddFileData(ByVal fileFormat As TEConst.FileFormat)

        ' Two slots kept across calls, indexed by the format value, so each format reuses its own
        ' dialog and the choices made in it.
        Static fileForm(1) As TEFileForm
        If fileForm(fileFormat) Is Nothing Then
            fileForm(fileFormat) = New TEFileForm(fileFormat, True)
        End If

        Dim fForm As TEFileForm = fileForm(fileFormat)
        Dim dlgResult As DialogResult = fForm.ShowDialog(Me)
        Application.DoEvents()

        If dlgResult = DialogResult.OK Then

            Dim fInfo As New TEFileInfo
            fInfo.FileFormat = fileFormat
            fInfo.FilePath = fForm.FilePath
            ' Encoding, delimiter, comment character and header flag matter only to CSV, so an XML
            ' TEFileInfo leaves them unset.
            If fileFormat = TEConst.FileFormat.CSV Then
                fInfo.FileEnc = fForm.FileEnc
                fInfo.Dlmtr = fForm.Dlmtr
                fInfo.CmtChr = fForm.CmtChr
                fInfo.HasHeader = fForm.HasHeader
            End If

            ' The dialog decides between opening the file in a new child window and appending its
            ' rows to the tab page it reports as current.
            If fForm.OpenData Then
                DispChildForm(fInfo)
            Else
                AddFileConts(fInfo, fForm.CurrTabPage)
            End If

        End If

    End Sub
#End Region
#Region " DispChildForm(TEFileInfo) --- 子画面の表示 "
    Private Sub DispChildForm(ByVal fileInfo As TEFileInfo)

        Dim childFormFactory As New TEChildFormFactory(Me, fileInfo)
        childFormFactory.eShowStatusSigns = _
                                New TEChildFormFactory.ShowStatusSignsDelegate(AddressOf ShowStatusSigns)
        childFormFactory.eDispChildForm = _
                                New TEChildFormFactory.DispChildFormDelegate(AddressOf Me.DispChildForm)
        childFormFactory.ReadFileAndDisp()

    End Sub 'DispChildForm
#End Region
#Region " AddFileConts --- ファイルのデータを現在アクティブのシートに追加 "
    Private Sub AddFileConts(ByVal fileInfo As TEFileInfo, _
                            ByVal currTabPage As TEQueryTabPage)
        Dim data As New TEData(fileInfo)
        Dim result As Boolean = data.ReadFileToTable()
        ' When the file cannot be read into a table, nothing is appended and the tab page is left
        ' unchanged.
        If result Then
            currTabPage.QtpUc.AddFileConts(data.FileDataTable)
        End If
    End Sub
#End Region
#End Region

#Region " その他（関数） "
#Region " SpecifyDbConnection --- DB情報の指定（子画面のＨＩＤＥ時に再表示する） "
    Private Function SpecifyDbConnection() As TEDbConInfo
        ' Static, so one dialog instance is kept and shown again on every call and keeps the
        ' values entered before.
        Static setupConForm As TESetupConForm = Nothing
        Dim dbConInfo As TEDbConInfo = Nothing

        If setupConForm Is Nothing Then
            setupConForm = New TESetupConForm()
        End If

        'データベース接続情報セットアップダイアログ呼び出し
        Dim dlgResult As DialogResult = setupConForm.ShowDialog()
        Application.DoEvents()
        If dlgResult = DialogResult.OK Then
            dbConInfo = setupConForm.GetDbConInfo()
        End If

        ' Returns Nothing unless the dialog ended with OK.
        Return dbConInfo

    End Function 'SpecifyDbConnection
#End Region
#Region " DispChildForm --- 子画面の表示 "
    Private Sub DispChildForm(ByVal data As TEData)

        Dim childForm As New TEChildForm(data)
        ' The callbacks are attached before the child is shown, so it can ask the parent to
        ' re-merge strips or show the popup.
        childForm.eReMergeMenuAndToolStrip = _
                                    New TEChildForm.ReMergeMenuAndToolStripDelegate(AddressOf ReMergeMenuAndToolStrip)
        childForm.ePopupConInfoToParent = _
                                    New TEChildForm.PopupConInfoToParentDelegate(AddressOf PopupConInfo)
        childForm.MdiParent = Me

        ' 1度目に開いた時は、設定に従い、最大化表示
        childForm.WindowState = IIf(TEInit.Disp0_CfMaximized, _
                                        System.Windows.Forms.FormWindowState.Maximized, _
                                        System.Windows.Forms.FormWindowState.Normal)

        ' Showing the child makes it the active MDI child, which raises MdiChildActivate and
        ' merges its menus.
        childForm.Show()

    End Sub 'DispChildForm
#End Region
#Region " DispVersionInfoForm --- バージョン情報の表示 "
    Private Sub DispVersionInfoForm()

        ' Kept as the text shown when reading ProductVersion throws.
        Dim ver As String = "1.0.x.x"
        Try
            ver = System.Windows.Forms.Application.ProductVersion
        Catch
        End Try

        Dim btnTexts() As String = {"OK", Nothing}
        Dim vInfoForm As New TEInfoForm(btnTexts)
        vInfoForm.Text = "Casumi のバージョン情報"
        vInfoForm.RichTextBox1.SelectionAlignment = HorizontalAlignment.Center
        vInfoForm.RichTextBox1.Text = vbCrLf & "Version ： " & ver & vbCrLf & vbCrLf & _
              "ホームページ ： http://homepage.example/Casumi.html"

        vInfoForm.Owner = Me
        vInfoForm.ShowDialog()

    End Sub 'DispVersionInfoForm
#End Region
#Region " ReMergeMenuAndToolStrip --- 子画面のメニュー、ツールバーのマージ "
    Private Sub ReMergeMenuAndToolStrip(ByVal cf As TEChildForm)

        ' Any earlier merge is reverted first so items from the previously active child do not
        ' pile up. Each call then merges only the current child's strips.
        ' Each merged strip is reverted by name, last first: Mono's RevertMerge(target) reverts only
        ' the last merge, and throws where nothing has been merged yet. Mono also puts the items of a
        ' matched menu back in the wrong place, so those are reverted menu by menu first (where they
        ' are merged: Mono's revert of a menu with a separator that is still there throws).
        For idx As Integer = eMergedStrips.Count - 1 To 0 Step -1
            ' Menu sources were merged into MenuStrip1 and every other strip into ToolStrip1, so
            ' the type picks the same target to revert from.
            Dim target As ToolStrip = If(TypeOf eMergedStrips(idx) Is MenuStrip, MenuStrip1, ToolStrip1)
            For Each srcItem As ToolStripMenuItem In eMergedStrips(idx).Items.OfType(Of ToolStripMenuItem)()
                ' A target menu qualifies when its text matches and it holds an item whose owner
                ' is the source menu's drop-down, that is, a menu the source was merged into.
                For Each tgtItem As ToolStripMenuItem In target.Items.OfType(Of ToolStripMenuItem)().Where(Function(item) item.Text = srcItem.Text _
                        AndAlso item.DropDownItems.Cast(Of ToolStripItem)().Any(Function(sub1) sub1.Owner Is srcItem.DropDown))
                    ToolStripManager.RevertMerge(tgtItem.DropDown, srcItem.DropDown)
                Next
            Next
            ToolStripManager.RevertMerge(target, eMergedStrips(idx))
        Next
        ' Emptied only after all reverts, so the next call starts with no record of strips from
        ' the earlier child.
        eMergedStrips.Clear()

        Dim wIsVisible As Boolean = False
        Dim dIsVisible As Boolean = False

        If cf IsNot Nothing Then
            wIsVisible = True
            ' Merge order is child menu, child toolbar, tab menu, tab toolbar; the revert loop
            ' undoes them in reverse.
            MergeStrip(cf.MenuStripCtrl, MenuStrip1)
            MergeStrip(cf.ToolStripCtrl, ToolStrip1)

            ' The selected tab's strips are merged only when a tab exists, and that same test
            ' decides whether the Display menu is shown.
            Dim tp As TabPage = cf.TabControlCtrl.SelectedTab
            If tp IsNot Nothing Then
                dIsVisible = True

                Dim qtp As TEQueryTabPage = DirectCast(tp, TEQueryTabPage)
                MergeStrip(qtp.QtpUc.MenuStripCtrl, MenuStrip1)
                MergeStrip(qtp.QtpUc.ToolStripCtrl, ToolStrip1)
            End If

        End If

        ' ウィンドウメニュー、ツールバーの表示制御
        SetVisibleToWinTsItems(wIsVisible)

        ' 操作メニュー、表示メニューの表示制御
        Me.eTsMi_Ope.Visible = wIsVisible
        ' The Operation menu needs an active child; the Display menu also needs a selected tab.
        Me.eTsMi_Disp.Visible = dIsVisible

    End Sub 'ReMergeMenuAndToolStrip

    ' The strips merged into MenuStrip1 and ToolStrip1, in order.
    Private eMergedStrips As New List(Of ToolStrip)

    Private Sub MergeStrip(ByVal source As ToolStrip, ByVal target As ToolStrip)
        ' Mono merges a strip, or into a strip, only while neither carries the mark of an earlier merge,
        ' which its own merge of the active child's main menu and its revert by menu leave: the marks
        ' are cleared around the merge, and the strip is kept to revert even where Mono had merged it.
        ClearMergeMarks(source, target)
        ToolStripManager.Merge(source, target)
        ClearMergeMarks(source, target)
        ' Recording the source after the merge keeps the list in merge order, as the reverse
        ' revert loop needs.
        eMergedStrips.Add(source)
    End Sub

    ' Mono's mark of a merge (IsCurrentlyMerged, which .NET has not).
    Private Shared ReadOnly eMergedMark As Reflection.PropertyInfo = GetType(ToolStrip).GetProperty("IsCurrentlyMerged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

    Private Shared Sub ClearMergeMarks(ByVal ParamArray strips() As ToolStrip)
        ' Nothing where the runtime's ToolStrip has no such property, so the call does nothing
        ' there.
        If eMergedMark Is Nothing Then Exit Sub
        For Each strip As ToolStrip In strips
            eMergedMark.SetValue(strip, False)
        Next
    End Sub
#End Region
#Region " PopupConInfo --- カーソル位置にコンボボックス等のコントロールの内容を表示"
    Private Sub PopupConInfo(ByVal conInfo As String)
        ' The cursor's screen position is turned into this form's client coordinates, where the
        ' panel is placed.
        Dim pt As Point = Me.PointToClient(Cursor.Position)
        eRtb_Popup.Text = conInfo
        ' Mono's RichTextBox raises no ContentsResized: the panel is fitted to the text here.
        If TEUtil.OnMono Then
            ' Example: text measured at 100 by 15 pixels gives a 108 by 23 panel.
            ePnl_Popup.Size = TextRenderer.MeasureText(conInfo, eRtb_Popup.Font) + New Size(8, 8)
        End If
        ' Placed 3 pixels up and left of the cursor so the cursor starts inside the text and only
        ' moving away raises MouseLeave.
        ePnl_Popup.Left = pt.X - 3
        ePnl_Popup.Top = pt.Y - 3
        ePnl_Popup.Visible = True
        eRtb_Popup.Focus()
    End Sub 'PopupConInfo
#End Region
#Region " SetLayoutMdi --- 画面のレイアウト設定 "
    Private Sub SetLayoutMdi(ByVal tsItem As ToolStripItem)
        Dim mdiLay As MdiLayout = CType(tsItem.Tag, MdiLayout)
        ' The Tag must be an MdiLayout or CType throws; SetControls sets one on every item wired
        ' to this path.
        Me.LayoutMdi(mdiLay)
    End Sub
#End Region
#Region " SetAllChildFormsMin --- 子画面の最小化 "
    Private Sub SetAllChildFormsMin()
        For Each cf As Form In Me.MdiChildren
            ' Children are minimized only, never closed, so their data and connections stay.
            cf.WindowState = FormWindowState.Minimized
        Next
    End Sub
#End Region
#Region " ShowStatusSigns --- ステータス表示についての委託 "
    Private Sub ShowStatusSigns(ByVal status As Integer, ByVal msg As String)

        Dim cr As Cursor = Nothing

        ' MIDDLE is a wait cursor, BACKGROUND a background wait cursor and DONE the default cursor.
        ' Any other status leaves cr as Nothing.
        If status = TEConst.STATUS_OPE_MIDDLE Then
            cr = Cursors.WaitCursor
        ElseIf status = TEConst.STATUS_OPE_BACKGROUND Then
            cr = TEUtil.Cursor_BgWait
        ElseIf status = TEConst.STATUS_OPE_DONE Then
            cr = Cursors.Default
        End If

        Me.Cursor = cr
        ' The message is set for every status, including those that leave the cursor Nothing.
        Me.ToolStripStatusLabel1.Text = msg
        ' Pumping messages here repaints the cursor and status label while a long operation is
        ' still running on this thread.
        Application.DoEvents()

    End Sub
#End Region
#End Region

#Region " 終了前処理 "
#Region " TEParentForm_FormClosing --- 終了時処理 "
    Private Sub TEParentForm_FormClosing( _
                                        ByVal sender As Object, _
                                        ByVal e As System.Windows.Forms.FormClosingEventArgs _
                                        ) Handles Me.FormClosing

        Dim enquiryMsg As String

        ' The wording depends on whether any child window is still active.
        Dim cf As Form = Me.ActiveMdiChild
        If cf Is Nothing Then
            enquiryMsg = "Casumiを終了してよろしいですか？"
        Else
            enquiryMsg = "すべての接続を切断してCasumiを終了します。よろしいですか？"
        End If

        Dim dlgResult As DialogResult = _
                            DialogResult.Yes

        If dlgResult = DialogResult.Yes Then
            e.Cancel = False
        Else
            ' Cancel True would keep the form and all child windows open.
            e.Cancel = True
        End If

    End Sub
#End Region
#Region " DoQuitOpe --- 終了時処理 "
    Private Sub DoQuitOpe()

    End Sub
#End Region
#End Region

End Class
End Namespace
