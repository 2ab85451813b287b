' An MDI child window that works on one TEData, either a database connection or a file. On load, a
' connection gets its name as the title and may open the query setup form at once; a file gets a
' single tab page, and the transaction and SQL tools are disabled. Transaction clicks pass the
' clicked item's Tag to eData.DoTransaction. SQL clicks show a reused setup form that calls back
' DoSqlOpe, which either opens query tabs through a TETabPageFactory or runs a TENonQueryExecutor.
' The parent must assign eReMergeMenuAndToolStrip, and ePopupConInfoToParent if the
' connection-info button can be clicked, because both are invoked without a check.
Namespace TableEditor
Public Class TEChildForm

#Region "デリゲート＆イベント"
    Public Delegate Sub ReMergeMenuAndToolStripDelegate(ByVal cf As TEChildForm)
    ''' <summary>
    ''' Called with this form whenever a tab is added or selected, and with Nothing while closing,
    ''' so the parent can re-merge this child's hidden menu and tool strip into its own.
    ''' </summary>
    Public eReMergeMenuAndToolStrip As ReMergeMenuAndToolStripDelegate
    Public Delegate Sub PopupConInfoToParentDelegate(ByVal conInfo As String)
    ''' <summary>
    ''' Receives DbConInfo.ToString from the connection-info button, which is disabled in file mode.
    ''' </summary>
    Public ePopupConInfoToParent As PopupConInfoToParentDelegate

#End Region

#Region "ステータス表示"
    Private Delegate Sub ShowStatusSignsDelegate(ByVal status As Integer, ByVal msg As String)
    Private eShowStatusSigns As New ShowStatusSignsDelegate(AddressOf ShowStatusSigns)
#End Region

#Region "フィールド/プロパティ"
    ''' <summary>
    ''' Factory of the most recent query only; each DispTabPage call replaces it, and Escape stops
    ''' just this one.
    ''' </summary>
    Private eTpf As TETabPageFactory
    Private eData As TEData
    ''' <summary>
    ''' Both setup forms are created on first use, reused after that, and closed in FormClosed.
    ''' </summary>
    Private eSqf As TESetupQueryForm = Nothing
    Private eSnqf As TESetupNonQueryForm = Nothing
    Friend ReadOnly Property Data() As TEData
        Get
            Return eData
        End Get
    End Property
#End Region

    ''' <summary>コンストラクタ。</summary>
    Public Sub New(ByVal data As TEData)
        InitializeComponent()
        ' Mono keeps the designer's index 0 on the empty tab control and throws from Show when the
        ' child opens maximized: nothing is selected until a tab is added.
        BtnTabControl1.SelectedIndex = -1
        ' Load reads eData, so it must be set before the form is shown.
        eData = data
        ' コントロール初期化
        SetControls()
    End Sub
    ''' <summary>MenuStripコントロールへのアクセス</summary>
    Public ReadOnly Property MenuStripCtrl() As System.Windows.Forms.MenuStrip
        Get
            Return Me.MenuStrip1
        End Get
    End Property
    ''' <summary>ToolStripコントロールへのアクセス</summary>
    Public ReadOnly Property ToolStripCtrl() As System.Windows.Forms.ToolStrip
        Get
            Return Me.ToolStrip1
        End Get
    End Property
    ''' <summary>TabControlコントロールへのアクセス</summary>
    Public ReadOnly Property TabControlCtrl() As System.Windows.Forms.TabControl
        Get
            Return Me.BtnTabControl1
        End Get
    End Property
    Private Sub TEChildForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' A Nothing DbConInfo is what selects file mode.
        If eData.DbConInfo IsNot Nothing Then
            Dim title As String = eData.DbConInfo.ConName
            ' If the connection name is null or empty, the connection string becomes the title
            ' instead.
            If String.IsNullOrEmpty(title) Then
                title = eData.DbConInfo.ConStr
            End If
            Me.Text = title

            ' When this flag is set, the query setup form opens as soon as the child loads.
            If TEInit.Mov_OpenQueryForm Then
                SpecifySql(TEConst.SQL_TYPE_QUERY)
            End If
        Else
            Me.Text = eData.FileInfo.FilePath
            ' File mode builds its tab with the TEQueryTabPage(eData) constructor, without any
            ' query info.
            DispTabPageForFile()
            'トランザクション/SQL実行ツールバー使用不可。
            eTsMi_Ope_Tran.Enabled = False
            eTsMi_Ope_Sql.Enabled = False
            eTspCmb_Ope_Tran_Start.Enabled = False
            eTspBtn_Ope_Tran_Start.Enabled = False
            eTspBtn_Ope_Sql_Query.Enabled = False
            eTspBtn_Con_Info.Enabled = False
            '現在のタブページには接続ボタンはなし
            BtnTabControl1.WithTabBtn = False
            ' ステータステキスト空白
            ToolStripStatusLabel1.Text = String.Empty
        End If
    End Sub
    Private Sub eTsMi_File_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eTsMi_File_Close.Click
        Me.Close()
    End Sub
    Private Sub eTsItm_Ope_Tran_Items_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eTspBtn_Ope_Tran_End_Cmit.Click, eTsMi_Ope_Tran_Rlbk.Click, eTspBtn_Ope_Tran_Start.Click, eTspBtn_Ope_Tran_End_Rlbk.Click, eTsMi_Ope_Tran_Cmit.Click
        ' The Tag is either OPE_TRAN_CMIT or OPE_TRAN_RLBK, or an isolation-level index: menu
        ' items carry i, and the Start button carries the combo index.
        Me.DoTransaction(CType(sender, ToolStripItem))
    End Sub
    Private Sub eTsItm_Ope_Sql_Query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eTspBtn_Ope_Sql_Query.Click, eTsMi_Ope_Sql_Query.Click
        Me.SpecifySql(TEConst.SQL_TYPE_QUERY)
    End Sub
    Private Sub eTsMi_Ope_Sql_NQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eTsMi_Ope_Sql_NQuery.Click
        Me.SpecifySql(TEConst.SQL_TYPE_NONQUERY)
    End Sub
    Private Sub eTspBtn_Con_Info_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eTspBtn_Con_Info.Click
        Me.ePopupConInfoToParent.Invoke(eData.DbConInfo.ToString)
    End Sub
    Private Sub eTspCmb_Ope_Tran_Start_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eTspCmb_Ope_Tran_Start.SelectedIndexChanged
        ' 選択中の分離レベルをトランザクション開始ボタンのTagに設定しておく
        Me.eTspBtn_Ope_Tran_Start.Tag = CType(sender, ToolStripComboBox).SelectedIndex
    End Sub
    Private Sub BtnTabControl1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BtnTabControl1.KeyDown
        If e.KeyCode = Keys.Escape Then
            If eTpf IsNot Nothing Then
                eTpf.StopQueryAndDisp()
            End If
            ' The status is reset even when no factory exists.
            ShowStatusSigns(TEConst.STATUS_OPE_DONE, "")
        End If
    End Sub
    Private Sub BtnTabControl1_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles BtnTabControl1.ControlAdded
        ' Adding a tab page raises ControlAdded, so every new tab triggers a re-merge.
        Me.eReMergeMenuAndToolStrip.Invoke(Me)
    End Sub
    Private Sub BtnTabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnTabControl1.SelectedIndexChanged
        Me.eReMergeMenuAndToolStrip.Invoke(Me)
    End Sub
    Private Sub BtnTabControl1_TabBtnClick(ByVal tabIndex As Integer) Handles BtnTabControl1.TabBtnClick
        ' tabIndex is used directly as the TabPages index of the page to remove.
        BtnTabControl1.TabPages.RemoveAt(tabIndex)
    End Sub
    Private Sub BtnTabControl1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BtnTabControl1.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            '右クリックしたタブ
            Dim ti As Integer = -1
            ' Only the tab headers are hit-tested, and the first rectangle that contains the point
            ' wins.
            For i As Integer = 0 To BtnTabControl1.TabPages.Count - 1
                'ページ(ヘッダ)の範囲内をクリックした場合
                If BtnTabControl1.GetTabRect(i).Contains(e.X, e.Y) Then
                    ti = i
                    Exit For
                End If
            Next i
            If ti > -1 Then
                ' The cast relies on AllowedTabPageType being TEQueryTabPage; the tab's context
                ' menu opens at the click point.
                CType(BtnTabControl1.TabPages(ti), TEQueryTabPage).QtpUc.eCms_Tab.Show(Me.BtnTabControl1, e.X, e.Y)
            End If
        End If
    End Sub
    Private Sub TEChildForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' MDI親閉じる時の処理
        If e.CloseReason = Windows.Forms.CloseReason.MdiFormClosing Then
            ' When the parent closes, the child closes without the re-merge steps below.
            e.Cancel = False
            Exit Sub
        End If

        Dim rslt As DialogResult = DialogResult.Yes

        If rslt = System.Windows.Forms.DialogResult.Yes Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
        ' Mono raises no MdiChildActivate when a child closes: its menus are taken back now, before
        ' Mono empties them, and once it is gone those of the child active then are merged.
        If Not e.Cancel Then
            Dim parent As Form = Me.MdiParent
            ' Passing Nothing first lets the parent take its menus back while this child's items
            ' still exist.
            eReMergeMenuAndToolStrip(Nothing)
            ' BeginInvoke runs this after closing finishes. If the active child is still this
            ' form, Nothing is passed; TryCast also gives Nothing for a child that is not a
            ' TEChildForm.
            parent.BeginInvoke(New MethodInvoker(Sub() eReMergeMenuAndToolStrip(TryCast(If(parent.ActiveMdiChild Is Me, Nothing, parent.ActiveMdiChild), TEChildForm))))
        End If
    End Sub
    Private Sub TEChildForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'データベースを閉じる
        eData.CloseDb()
        If eSqf IsNot Nothing Then
            eSqf.Close()
        End If
        If eSnqf IsNot Nothing Then
            eSnqf.Close()
        End If
    End Sub
    ''' <summary>コントロール初期化。</summary>
    Private Sub SetControls()
        '[操作＞トランザクション＞開始(&S)][Start][コンボ]にサブメニューと項目追加
        Dim isoLevels As String() = MakeTsmItemsByIsoLevel()
        '[操作＞トランザクション＞コミット(&C)]と[コミットButton]にTag値セット
        Me.eTsMi_Ope_Tran_Cmit.Tag = TEConst.OPE_TRAN_CMIT
        '[操作＞トランザクション＞ロールバック(&R)]と[ロールバックButton]にTag値セット
        Me.eTsMi_Ope_Tran_Rlbk.Tag = TEConst.OPE_TRAN_RLBK
        '[Start]コンボの最初の項目がデフォルトに選択されている状態
        Me.eTspCmb_Ope_Tran_Start.Items.AddRange(isoLevels)
        ' Setting index 0 raises SelectedIndexChanged, which copies 0 into the Start button's Tag,
        ' so the button has a Tag before its first click.
        Me.eTspCmb_Ope_Tran_Start.SelectedIndex = 0
        'トランザクション終了ボタンにTagセット
        Me.eTspBtn_Ope_Tran_End_Cmit.Tag = TEConst.OPE_TRAN_CMIT
        Me.eTspBtn_Ope_Tran_End_Rlbk.Tag = TEConst.OPE_TRAN_RLBK
        'メニューバーとツールバーはMDI親画面に継承させる
        Me.MenuStrip1.Visible = False
        Me.ToolStrip1.Visible = False
        'TabControlコントロールに閉じるボタンのイメージをセット
        Dim bmps(1) As Bitmap
        bmps(0) = My.Resources.TabClose0
        bmps(1) = My.Resources.TabClose1
        ' Index 0 and index 1 are the two images of the close button.
        Me.BtnTabControl1.TabBtnBmps = bmps
        'TabControlコントロールにクエリタブページタイプセット
        Me.BtnTabControl1.AllowedTabPageType = Type.GetType("Bradanex.TableEditor.TEQueryTabPage")
    End Sub
    ''' <summary>
    ''' [操作＞トランザクション＞開始(&S)][Start][コンボ]にサブメニューと項目追加し
    ''' かつ各分離レベル名の配列を返す。
    ''' </summary>
    Private Function MakeTsmItemsByIsoLevel() As String()
        ' The array is sized to SortedIsoLevels. Because each item's Tag equals its position, menu
        ' item i and combo entry i name the same level.
        Dim isoLevels As String() = New String(TEConst.SortedIsoLevels.Length - 1) {}
        Dim tsmItem As ToolStripMenuItem

        ' 分離レベルリストの分、数を繰り返す
        For i As Integer = 0 To TEConst.SortedIsoLevels.Length - 1
            ' メニュー生成
            tsmItem = New ToolStripMenuItem()
            Dim iso As String = TEConst.SortedIsoLevels(i).ToString()
            tsmItem.Text = iso
            tsmItem.Tag = i
            ' Isolation items share the transaction handler, which reads their Tag.
            AddHandler tsmItem.Click, AddressOf eTsItm_Ope_Tran_Items_Click
            ' メニュー追加
            Me.eTsMi_Ope_Tran_Start.DropDownItems.Add(tsmItem)
            ' 分離レベル名保存
            isoLevels(i) = iso
        Next
        Return isoLevels
    End Function
    ''' <summary>トランザクション処理。</summary>
    Private Sub DoTransaction(ByVal tsItem As System.Windows.Forms.ToolStripItem)
        ShowStatusSigns(TEConst.STATUS_OPE_DONE, String.Empty)
        ' CInt fails on a Tag that is not numeric, so every item routed here needs a Tag set in
        ' SetControls or MakeTsmItemsByIsoLevel.
        Dim tranTypeNo As Integer = CInt(tsItem.Tag)
        ' On False, the menus stay as they were and no message is shown.
        Dim rslt As Boolean = eData.DoTransaction(tranTypeNo)
        If rslt Then
            Me.SetEnabledToTranTsmItemsAndBtns(tranTypeNo)
            ShowStatusSigns(TEConst.STATUS_OPE_DONE, "トランザクションを" + TEUtil.GetTranTypeName(tranTypeNo) + "しました")
        End If
    End Sub
    ''' <summary>トランザクションメニュー(ツールバー)のEnabled値を設定する。</summary>
    Private Sub SetEnabledToTranTsmItemsAndBtns(ByVal tranTypeNo As Integer)
        ' Any value of zero or more counts as a started transaction. For example, tranTypeNo 2
        ' disables Start, enables commit and rollback, and sets the combo to index 2; any value
        ' below zero re-enables the Start items and leaves the combo as it is.
        Dim tranExecuted As Boolean = tranTypeNo >= 0
        Me.eTsMi_Ope_Tran_Start.Enabled = Not tranExecuted
        Me.eTsMi_Ope_Tran_Cmit.Enabled = tranExecuted
        Me.eTsMi_Ope_Tran_Rlbk.Enabled = tranExecuted
        Me.eTspCmb_Ope_Tran_Start.Enabled = Not tranExecuted
        Me.eTspBtn_Ope_Tran_Start.Enabled = Not tranExecuted
        Me.eTspBtn_Ope_Tran_End_Cmit.Enabled = tranExecuted
        Me.eTspBtn_Ope_Tran_End_Rlbk.Enabled = tranExecuted
        '[Start]コンボ選択項目を更新する
        If tranExecuted Then
            ' This keeps the combo on the level picked from the menu, which also updates the Start
            ' button's Tag.
            eTspCmb_Ope_Tran_Start.SelectedIndex = tranTypeNo
        End If
    End Sub
    ''' <summary>SQL指定処理。</summary>
    Private Sub SpecifySql(ByVal sqlTypeNo As Integer)
        Dim sqlSetupForm As TESetupSqlForm = Nothing
        Dim sqlInfo As TESqlInfo = Nothing
        ' Only a query and a non-query are handled; any other value leaves sqlSetupForm
        ' Nothing.
        If sqlTypeNo = TEConst.SQL_TYPE_QUERY Then
            If eSqf Is Nothing Then
                eSqf = New TESetupQueryForm(sqlTypeNo)
            ElseIf eSqf.Visible Then
                ' A form that is already visible is left as it is; it is not shown again.
                Exit Sub
            End If
            sqlSetupForm = eSqf
            '現在のタブページのSqlInfoをセット
            Dim qtp As TEQueryTabPage = CType(BtnTabControl1.SelectedTab, TEQueryTabPage)
            If qtp IsNot Nothing Then
                sqlSetupForm.SetSqlInfo(qtp.QtpUc.QueryInfo)
            End If
        ElseIf sqlTypeNo = TEConst.SQL_TYPE_NONQUERY Then
            If eSnqf Is Nothing Then
                eSnqf = New TESetupNonQueryForm(sqlTypeNo)
            ElseIf eSnqf.Visible Then
                Exit Sub
            End If
            sqlSetupForm = eSnqf
        End If
        ' The callback is set again each time, so the shared form always calls back this child.
        sqlSetupForm.eDoSqlOpe = AddressOf DoSqlOpe
        sqlSetupForm.Show(Me)
        ' SetCmbFocus is called after Show, once the form is visible.
        sqlSetupForm.SetCmbFocus()
    End Sub
    ''' <summary>SQL処理。</summary>
    Private Sub DoSqlOpe(ByVal sqlTypeNo As Integer, ByVal sqlInfo As TESqlInfo)
        If sqlTypeNo = TEConst.SQL_TYPE_QUERY Then
            'クエリタブページ表示
            DispTabPage(sqlInfo)
        ElseIf sqlTypeNo = TEConst.SQL_TYPE_NONQUERY Then
            '非クエリ実行
            DoNonQuery(sqlInfo)
        End If
    End Sub
    ''' <summary>クエリタブページ表示</summary>
    Private Sub DispTabPage(ByVal queryInfo As TESqlInfo)
        ' Each query gets a new factory bound to this form, eData and the query info.
        Dim tpf As New TETabPageFactory(Me, eData, queryInfo)
        tpf.eShowStatusSigns = AddressOf ShowStatusSigns
        ' The factory adds the finished tab through DispTabPage_, which raises ControlAdded and
        ' SelectedIndexChanged and so re-merges the menus.
        tpf.eDispTabPage = AddressOf DispTabPage_
        tpf.QueryAndDisp()
        ' eTpf is replaced only after QueryAndDisp returns.
        eTpf = tpf
    End Sub
    ''' <summary>クエリタブページ表示</summary>
    Private Sub DispTabPage_(ByVal queryInfo As TESqlInfo)
        Dim qtp As New TEQueryTabPage(Me.eData, queryInfo)
        Me.BtnTabControl1.TabPages.Add(qtp)
        Me.BtnTabControl1.SelectedTab = qtp
    End Sub

    ''' <summary>非クエリ実行</summary>
    Private Sub DoNonQuery(ByVal nonQueryInfo As TESqlInfo)
        Dim ncer As New TENonQueryExecutor(Me, eData, nonQueryInfo)
        ncer.eShowStatusSigns = AddressOf ShowStatusSigns
        ' The executor reports progress only through the ShowStatusSigns callback.
        ncer.NonQuery()
    End Sub
    ''' <summary>クエリタブページ(ファイル表示用)表示。</summary>
    Private Sub DispTabPageForFile()
        Dim qtp As New TEQueryTabPage(eData)
        Me.BtnTabControl1.TabPages.Add(qtp)
        Me.BtnTabControl1.SelectedTab = qtp
    End Sub
    Private Sub ShowStatusSigns(ByVal status As Integer, ByVal msg As String)
        Dim cursr As Cursor = Nothing
        If status = TEConst.STATUS_OPE_MIDDLE Then
            cursr = Cursors.WaitCursor
        ElseIf status = TEConst.STATUS_OPE_BACKGROUND Then
            cursr = TEUtil.Cursor_BgWait
        ElseIf status = TEConst.STATUS_OPE_DONE Then
            cursr = Cursors.Default
        End If
        ' MIDDLE is a wait, BACKGROUND a background wait and DONE the default; any other value sets
        ' Cursor to Nothing.
        Me.Cursor = cursr
        Me.ToolStripStatusLabel1.Text = msg
        ' DoEvents lets the new cursor and status text paint during long synchronous work, but it
        ' can also run other queued events at this point.
        Application.DoEvents()
    End Sub
End Class

End Namespace
