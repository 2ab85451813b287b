' Loads table data off the UI thread and shows it as a tab page that holds an editing grid. A
' TEChildFormFactory is built with either database connection info or file info, and the caller
' then uses the matching ConnectAndDisp or ReadFileAndDisp. That method starts a worker thread,
' which sends status messages and the finished TEData back to the parent form through the two
' delegate fields, so both must be assigned first. TEQueryTabPage wraps a TEQueryTabPageUc and
' binds it to either a query result or a file's table. It then styles each grid column by type and
' lists the columns in a second grid, sorted by name.
Imports Bradanex.Util

Namespace TableEditor
    Friend Class TEChildFormFactory
        'ステータスサインを表示する
        Friend Delegate Sub ShowStatusSignsDelegate(ByVal status As Integer, ByVal msg As String)
        ''' <summary>
        ''' The worker calls this through eFormP.Invoke, so the handler runs on the form's UI thread
        ''' and the worker waits until it returns.
        ''' </summary>
        Friend eShowStatusSigns As ShowStatusSignsDelegate

        'TEChildFormの画面表示
        Friend Delegate Sub DispChildFormDelegate(ByVal data As TEData)
        ''' <summary>
        ''' This is invoked only after loading reports success, and it receives the populated TEData
        ''' that the handler turns into a child form.
        ''' </summary>
        Friend eDispChildForm As DispChildFormDelegate

        ''' <summary>
        ''' Every cross-thread call goes through this form's Invoke, so it must have a window handle
        ''' before a worker starts.
        ''' </summary>
        Private eFormP As Form    '担当親フォーム

        ''' <summary>
        ''' Only one of eDbConInfo and eFileInfo is set, depending on the constructor, and the other
        ''' stays Nothing.
        ''' </summary>
        Private eDbConInfo As TEDbConInfo    '接続情報（DB対応）
        Private eFileInfo As TEFileInfo      'ファイル情報（CSV、Excel対応）

        '----------------------------------------------------------------------------------------
        'コンストラクタ（コネクションタイプ：DB対応）
        '----------------------------------------------------------------------------------------
        Public Sub New(ByVal formP As Form, ByVal dbConInfo As TEDbConInfo)
            eFormP = formP
            eDbConInfo = dbConInfo
        End Sub

        '----------------------------------------------------------------------------------------
        'コンストラクタ（コネクションタイプ：ファイル対応）
        '----------------------------------------------------------------------------------------
        Public Sub New(ByVal formP As Form, ByVal fileInfo As TEFileInfo)
            eFormP = formP
            eFileInfo = fileInfo
        End Sub


        '----------------------------------------------------------------------------------------
        'DB接続をし、TEChildFormを生成して返す処理
        '----------------------------------------------------------------------------------------
        Friend Sub ConnectAndDisp()
            ' Each call starts its own untracked thread, so repeated calls load in parallel and
            ' each may show its own child form.
            Dim viThread As New System.Threading.Thread(AddressOf ConnectAndDisp_)
            viThread.Start()
        End Sub

        '----------------------------------------------------------------------------------------
        'ファイルを読み込み、TEChildFormを生成して返す処理
        '----------------------------------------------------------------------------------------
        Friend Sub ReadFileAndDisp()
            Dim viThread As New System.Threading.Thread(AddressOf ReadFileAndDisp_)
            viThread.Start()
        End Sub

        '----------------------------------------------------------------------------------------
        'DB接続をし、TEChildFormを生成して返す処理のスレッド処理本体
        '----------------------------------------------------------------------------------------
        Private Sub ConnectAndDisp_()
            Try
                ' The status is set to background before the TEData is built, so the user sees the
                ' message while the connection is attempted.
                eFormP.Invoke(eShowStatusSigns, TEConst.STATUS_OPE_BACKGROUND, "接続しています...")

                Dim viData As New TEData(eDbConInfo)

                '接続し、データ設定
                Dim viSuccDB As Boolean = viData.GetDbpFactory()
                ' ConnectDb is attempted only if GetDbpFactory succeeded, and a failure at either
                ' step leaves viSuccDB False.
                If viSuccDB Then _
                    viSuccDB = viData.ConnectDb()

                ' The status is reset before any child form is shown, whether or not the
                ' connection succeeded.
                eFormP.Invoke(eShowStatusSigns, TEConst.STATUS_OPE_DONE, String.Empty)

                If viSuccDB Then
                    eFormP.Invoke(eDispChildForm, viData)
                End If

            Catch
                ' An exception from any step ends the worker here with only a repaint of the
                ' parent, and no child form is displayed.
                eFormP.Refresh()
            End Try
        End Sub

        '----------------------------------------------------------------------------------------
        'ファイルを読み込み、TEChildFormを生成して返す処理のスレッド処理本体
        '----------------------------------------------------------------------------------------
        Private Sub ReadFileAndDisp_()
            Try
                eFormP.Invoke(eShowStatusSigns, TEConst.STATUS_OPE_BACKGROUND, "ファイルを読み込んでいます...")

                Dim viData As New TEData(eFileInfo)

                '読み込み、データ設定
                Dim viSuccRtt As Boolean = viData.ReadFileToTable()

                ' As in the database path, the status returns to done whatever ReadFileToTable
                ' returned, and only a True result leads to display.
                eFormP.Invoke(eShowStatusSigns, TEConst.STATUS_OPE_DONE, String.Empty)

                If viSuccRtt Then
                    eFormP.Invoke(eDispChildForm, viData)
                End If

            Catch
                eFormP.Refresh()
            End Try
        End Sub

    End Class

    '----------------------------------------------------------------------------------------
    'TabPageを拡張し、TEの実行テーブルを持つコントロール
    '----------------------------------------------------------------------------------------
    Public Class TEQueryTabPage
        Inherits TabPage

        Private eQtpUc As TEQueryTabPageUc

        '----------------------------------------------------------------------------------------
        'コンストラクタ（クエリ）
        '----------------------------------------------------------------------------------------
        Public Sub New(ByVal data As TEData, ByVal queryInfo As TESqlInfo)
            'ヘッダテキストは固定長とする
            MyBase.New(Bradanex.Util.ComUtil.GetSubstring(queryInfo.SqlName, 0, TEInit.Ctrl_TabLen) & MakeTabBtnSpace())

            'TOOLTIPにフルネームを設定する
            ToolTipText = queryInfo.SqlName

            eQtpUc = New TEQueryTabPageUc(data, queryInfo)
            ' The query's own binding source feeds the grid, and GetTableColumnInfo(Nothing) later
            ' reads column definitions from its DataSource, which must therefore be a DataTable.
            eQtpUc.DgvData = queryInfo.DtSource
            eQtpUc.Dock = DockStyle.Fill

            Controls.Add(eQtpUc)

            'テーブル（ビュー）の基本情報を取得
            GetTableColumnInfo(Nothing)

            '制約を指定する
            eQtpUc.ClearConstraints(queryInfo.DtSource.DataSource)
        End Sub

        '----------------------------------------------------------------------------------------
        'コンストラクタ（テーブル・ビュー）
        '----------------------------------------------------------------------------------------
        Public Sub New(ByVal data As TEData)
            'ヘッダテキストは固定長とする
            MyBase.New(Bradanex.Util.ComUtil.GetSubstring(data.FileDataTable.TableName, 0, TEInit.Ctrl_TabLen) & MakeTabBtnSpace())

            'TOOLTIPにフルネームを設定する
            ToolTipText = data.FileDataTable.TableName

            ' File data is wrapped in a new BindingSource, and query info is passed as Nothing, so
            ' the column info for this page comes from FileDataTable directly.
            Dim viBs As New BindingSource
            viBs.DataSource = data.FileDataTable
            eQtpUc = New TEQueryTabPageUc(data, Nothing)
            eQtpUc.DgvData = viBs
            eQtpUc.Dock = DockStyle.Fill

            Controls.Add(eQtpUc)

            'テーブル（ビュー）の基本情報を取得
            GetTableColumnInfo(data.FileDataTable)

            '制約を指定する
            eQtpUc.ClearConstraints(data.FileDataTable)
        End Sub

        '----------------------------------------------------------------------------------------
        'TEQueryTabPageUcの参照
        '----------------------------------------------------------------------------------------
        Public ReadOnly Property QtpUc() As TEQueryTabPageUc
            Get
                Return eQtpUc
            End Get
        End Property

        '----------------------------------------------------------------------------------------
        'タブページボタンの幅を広げるスペースを返す
        '----------------------------------------------------------------------------------------
        Private Shared Function MakeTabBtnSpace() As String
            ' The header is the name cut to TEInit.Ctrl_TabLen characters plus these six spaces,
            ' which widen the tab button beyond the text.
            Return "      "
        End Function

        '----------------------------------------------------------------------------------------
        'テーブルの列情報を取得する（初期化） 
        '----------------------------------------------------------------------------------------
        Private Sub GetTableColumnInfo(ByVal dTbl As DataTable)
            ' Grid columns are looked up by the DataColumn name, so DataGridView1 needs a column
            ' with each name before this runs.
            Dim viDgc As DataGridViewColumnCollection = eQtpUc.DataGridView1.Columns

            Dim viColDefInfo As DataTable = dTbl
            ' A Nothing argument marks a query page, whose definitions come from the query's
            ' DataTable.
            If viColDefInfo Is Nothing Then _
                viColDefInfo = CType(eQtpUc.QueryInfo.DtSource.DataSource, DataTable)

            '属性設定
            Dim vi As Integer
            For vi = 0 To viColDefInfo.Columns.Count - 1
                Dim viDc As DataColumn = viColDefInfo.Columns.Item(vi)
                ' Index 0 holds the type name, index 1 an extra detail, and indexes 2 and 3 flags;
                ' a non-empty flag is shown as a mark.
                Dim viColStrs As String() = TEUtil.GetAttrStrsOfColumn(viDc)

                viDgc(viDc.ColumnName).Tag = viColStrs

                'DateTimeの場合
                If viColStrs(0) = "DateTime" Then
                    Dim dateFormat As String
                    ' Query pages take the date format from the connection info, and file pages
                    ' use the fixed list format; a Nothing or empty format keeps the grid's
                    ' default style.
                    If dTbl Is Nothing Then
                        dateFormat = eQtpUc.Data.DbConInfo.DateFormat
                    Else
                        dateFormat = TEConst.FRMT_LIST_DATE
                    End If

                    If dateFormat IsNot Nothing AndAlso dateFormat.Length > 0 Then
                        Dim viDcs As New DataGridViewCellStyle
                        viDcs.Format = dateFormat
                        viDgc(viDc.ColumnName).DefaultCellStyle = viDcs
                    End If
                End If

                'Boolean値の場合
                If viColStrs(0) = "Boolean" Then
                    ' The cast relies on the grid having created a check-box column for each
                    ' Boolean column.
                    Dim viDgcb As DataGridViewCheckBoxColumn = CType(viDgc(viDc.ColumnName), DataGridViewCheckBoxColumn)
                    viDgcb.FlatStyle = FlatStyle.Flat
                End If

                ' Each row holds the original ordinal, an empty cell, the name, the type text and
                ' two marks. For example, {"String","50","x",""} becomes "String(50)" with a mark
                ' only in the first flag cell.
                eQtpUc.DataGridView2.Rows.Add(New Object() {vi, Nothing, viDc.ColumnName _
                     , (viColStrs(0) & If(viColStrs(1).Length > 0, "(" & viColStrs(1) & ")", String.Empty)), If(viColStrs(2).Length > 0, "○", String.Empty) _
                     , If(viColStrs(3).Length > 0, "○", String.Empty)})
            Next

            ' Sorting by the name column reorders the rows alphabetically, while column 0 still
            ' keeps each column's original position.
            eQtpUc.DataGridView2.Sort(eQtpUc.DataGridView2.Columns(2), System.ComponentModel.ListSortDirection.Ascending)
        End Sub

    End Class
End Namespace
