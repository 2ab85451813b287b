' Wraps one data source, either a database connection or a CSV/XML file depending on the
' constructor used, and reports every failure itself through DispErrMsg instead of throwing. For a
' database, GetDbpFactory must run first, then ConnectDb. DoTransaction may then begin a
' transaction that later commands join, and DoQuery fills a table and leaves on the TESqlInfo the
' adapter that DoUpdate reuses. For a file, ReadFileToTable loads FileDataTable, which
' SaveTableToFile can write in either format.
Imports System.IO
Imports System.Data.Common
Imports Bradanex.Util.ComUtil

Namespace TableEditor
    Public Class TEData
        '生成元
        Private eDbConInfo As TEDbConInfo
        Private eFileInfo As TEFileInfo

        Private eDbpFactory As DbProviderFactory
        Private eDbConnection As DbConnection
        ''' <summary>
        ''' Set when DoTransaction begins a transaction and cleared on commit or rollback; while it
        ''' is Nothing, DoQuery and DoNonQuery run their commands outside any transaction.
        ''' </summary>
        Private eDbTransaction As DbTransaction
        Private eTranLevelName As String
        Private eFileDataTable As DataTable

        Public Sub New(ByVal dbConInfo As TEDbConInfo)
            eDbConInfo = dbConInfo
        End Sub

        Public Sub New(ByVal fileInfo As TEFileInfo)
            eFileInfo = fileInfo
        End Sub

        Public ReadOnly Property DbConInfo() As TEDbConInfo
            Get
                Return eDbConInfo
            End Get
        End Property

        Public ReadOnly Property FileInfo() As TEFileInfo
            Get
                Return eFileInfo
            End Get
        End Property

        Public ReadOnly Property FileDataTable() As DataTable
            Get
                Return eFileDataTable
            End Get
        End Property

        'インスタンス生成
        Public Function GetDbpFactory() As Boolean
            ' Resolves the provider registered under ProviderClassName, and this must succeed
            ' before any method that uses eDbpFactory. A failure is reported as a connection
            ' failure and returns False.
            Dim ret As Boolean = True

            Try
                eDbpFactory = DbProviderFactories.GetFactory(eDbConInfo.ProviderClassName)
            Catch ex As Exception
                ret = False

                DispErrMsg(ex, "データベース接続", "データベースに接続できませんでした。", Nothing)
            End Try

            Return ret
        End Function

        Public Function ConnectDb() As Boolean
            Dim ret As Boolean = True
            ' The connection is kept in a local so that eDbConnection is set only after Open
            ' succeeds; a half-made connection is closed in the Catch and the field keeps its
            ' previous value.
            Dim dbConnection As DbConnection = Nothing

            Try
                dbConnection = eDbpFactory.CreateConnection
                dbConnection.ConnectionString = eDbConInfo.ConStr
                dbConnection.Open()

                eDbConnection = dbConnection
            Catch ex As Exception
                ret = False

                'エラー発生時には接続を閉じる
                If dbConnection IsNot Nothing Then
                    dbConnection.Close()
                End If

                DispErrMsg(ex, "データベース接続", "データベースに接続できませんでした。", Nothing)
            End Try

            Return ret
        End Function

        Public Function CloseDb() As Boolean
            ' If no connection was ever opened, there is nothing to close and this counts as
            ' success. The field is not cleared after closing.
            If eDbConnection Is Nothing Then
                Return True
            End If

            Dim ret As Boolean = True
            Try
                eDbConnection.Close()
            Catch ex As Exception
                ret = False
                DispErrMsg(ex, "データベース切断", "データベースを切断できませんでした。", Nothing)
            End Try

            Return ret
        End Function

        ''' <param name="tranTypeNo">
        ''' SortedIsoLevelsの添字、-1でコミット、-2でロールバック
        ''' </param>
        Public Function DoTransaction(ByVal tranTypeNo As Integer) As Boolean
            Dim ret As Boolean = True

            Try
                ' Values of zero and up index SortedIsoLevels, so 0 begins a Serializable
                ' transaction and 2 a ReadCommitted one. An index past the end throws and is
                ' reported like any other failure.
                If tranTypeNo >= 0 Then
                    Dim isoLv As IsolationLevel = TEConst.SortedIsoLevels(tranTypeNo)
                    eTranLevelName = isoLv.ToString + "(" + CStr(isoLv) + ")"
                    eDbTransaction = eDbConnection.BeginTransaction(isoLv)
                Else
                    If tranTypeNo = TEConst.OPE_TRAN_CMIT Then
                        eDbTransaction.Commit()
                    ElseIf tranTypeNo = TEConst.OPE_TRAN_RLBK Then
                        eDbTransaction.Rollback()
                    End If
                    ' This is reached for any negative number: a value other than -1 or -2 neither
                    ' commits nor rolls back, but still drops the transaction and its name.
                    eDbTransaction = Nothing
                    eTranLevelName = Nothing
                End If
            Catch ex As Exception
                ret = False

                Dim tranName As String = TEUtil.GetTranTypeName(tranTypeNo)
                DispErrMsg(ex, "トランザクション " + tranName, _
                        "トランザクションを" + tranName + "できませんでした。", Nothing)
            End Try

            Return ret
        End Function

        Public Function DoQuery(ByVal queryInfo As TESqlInfo) As Boolean
            Dim ret As Boolean = True

            Dim dbCommand As DbCommand = eDbpFactory.CreateCommand()
            dbCommand.CommandText = queryInfo.SqlSent
            dbCommand.Connection = eDbConnection
            dbCommand.Transaction = eDbTransaction

            Dim dbAdapter As DbDataAdapter = eDbpFactory.CreateDataAdapter()
            dbAdapter.SelectCommand = dbCommand
            ' AddWithKey also loads primary-key information into the table, which the command
            ' builder needs to generate UPDATE and DELETE commands.
            dbAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey

            '更新可能
            queryInfo.DbAdapter = dbAdapter

            ' Attaching the builder to the adapter lets it supply the insert, update and delete
            ' commands that DoUpdate's Update relies on.
            Dim dbCommandBuilder As DbCommandBuilder = eDbpFactory.CreateCommandBuilder()
            dbCommandBuilder.DataAdapter = dbAdapter

            Dim tableName As String = TEUtil.GetTableName(queryInfo.SqlSent)
            Dim tmpDt As DataTable = New DataTable(tableName)
            Try
                dbAdapter.Fill(tmpDt)
            Catch ex As Exception
                ' A ConstraintException from Fill is not treated as a failure: no message is shown
                ' and the table is still bound.
                If Not TypeOf ex Is ConstraintException Then
                    ret = False

                    DispErrMsg(ex, "データ抽出", "データを抽出することができませんでした。", _
                                    "[クエリ文        ]" + queryInfo.SqlSent)
                End If
            End Try

            If ret Then
                Dim bs As BindingSource = New BindingSource
                bs.DataSource = tmpDt
                queryInfo.DtSource = bs
            End If

            Return ret
        End Function

        ''' <returns>更新件数</returns>
        Public Function DoUpdate(ByVal queryInfo As TESqlInfo) As Integer
            Dim ret As Integer = -1
            Dim dt As DataTable

            Try
                dt = CType(queryInfo.DtSource.DataSource, DataTable)
                For Each dr As DataRow In dt.Rows
                    ' Ending each row's edit commits any proposed values, so that Update sees
                    ' them. The adapter used is the one DoQuery stored on queryInfo.
                    dr.EndEdit()
                Next

                ' The result is the number of rows the adapter wrote; it stays -1 when anything
                ' throws.
                ret = queryInfo.DbAdapter.Update(dt)
            Catch ex As Exception
                DispErrMsg(ex, "テーブル更新", _
                           "テーブルを更新することができませんでした。", _
                           String.Empty)
            End Try

            Return ret
        End Function

        ''' <returns>処理件数</returns>
        Public Function DoNonQuery(ByVal nonQueryInfo As TESqlInfo) As Integer
            ' -1 means failure; TENonQueryExecutor shows a count only when the result is 0 or
            ' more.
            Dim ret As Integer = -1

            Dim dbCommand As DbCommand = eDbpFactory.CreateCommand()
            dbCommand.CommandText = nonQueryInfo.SqlSent
            dbCommand.Connection = eDbConnection
            dbCommand.Transaction = eDbTransaction

            Try
                ret = dbCommand.ExecuteNonQuery()
            Catch ex As Exception
                DispErrMsg(ex, "非クエリ実行", "非クエリを実行することができませんでした。", _
                           String.Empty)
            End Try

            Return ret
        End Function

        Public Function ReadFileToTable() As Boolean
            Dim ret As Boolean = True

            Try
                ' A format other than XML or CSV reads nothing, leaves FileDataTable unchanged and
                ' still returns True.
                If eFileInfo.FileFormat = TEConst.FileFormat.XML Then
                    ReadXmlFileToTable()
                ElseIf eFileInfo.FileFormat = TEConst.FileFormat.CSV Then
                    ReadCsvFileToTable()
                End If

            Catch ex As Exception
                Dim msgTitle As String _
                    = [Enum].GetName(GetType(TEConst.FileFormat), eFileInfo.FileFormat) _
                        + "ファイル読み込み"
                DispErrMsg(ex, msgTitle, "読み込めませんでした。", String.Empty)

                ret = False
            End Try

            Return ret
        End Function

        Public Function SaveTableToFile(ByVal fileInfo As TEFileInfo, _
                                        ByVal sqlInfo As TESqlInfo) As Boolean
            Dim ret As Boolean = True

            Dim dt As DataTable
            ' An instance built from a connection saves the table bound by the query in sqlInfo,
            ' while one built from a file saves the table it read and ignores sqlInfo. The target
            ' path and format come from the fileInfo argument, not from the field.
            If eFileInfo Is Nothing Then
                dt = CType(sqlInfo.DtSource.DataSource, DataTable)
            Else
                dt = eFileDataTable
            End If

            Try
                If fileInfo.FileFormat = TEConst.FileFormat.XML Then
                    SaveTableToXmlFile(dt, fileInfo)
                ElseIf fileInfo.FileFormat = TEConst.FileFormat.CSV Then
                    SaveTableToCsvFile(dt, fileInfo)
                End If
            Catch ex As Exception

                Dim msgTitle As String _
                     = [Enum].GetName(GetType(TEConst.FileFormat), fileInfo.FileFormat) _
                            + "で保存"
                DispErrMsg(ex, msgTitle, "保存できませんでした。", String.Empty)

                ret = False
            End Try

            Return ret
        End Function

        Public Overrides Function ToString() As String
            Dim str As String = String.Empty

            If eDbConInfo IsNot Nothing Then
                str += eDbConInfo.ToString
            End If
            If eFileInfo IsNot Nothing Then
                str += eFileInfo.ToString
            End If
            If eTranLevelName IsNot Nothing Then
                str += vbCrLf + "[トランザクション]" + eTranLevelName
            End If

            Return str
        End Function


        ''' <summary>
        ''' ファイルからテーブルへの読み込み
        ''' </summary>
        Private Sub ReadXmlFileToTable()
            Dim ds As DataSet = New DataSet
            ds.ReadXml(eFileInfo.FilePath)
            ' Only the first table of the data set is kept; a file that yields no table throws
            ' here, and ReadFileToTable reports it.
            eFileDataTable = ds.Tables(0)
        End Sub

        Private Sub ReadCsvFileToTable()
            Dim tableName As String = Path.GetFileNameWithoutExtension(eFileInfo.FilePath)
            Dim dt As New DataTable(tableName)
            Using csv As New Microsoft.VisualBasic.FileIO.TextFieldParser _
                    (eFileInfo.FilePath, eFileInfo.FileEnc)
                ' Comment marker, delimiter and encoding come from the file settings. Whitespace
                ' is kept so that spaces around a value survive being saved, quoted, and read
                ' back.
                csv.CommentTokens = New String() {eFileInfo.CmtChr}
                csv.TrimWhiteSpace = False
                csv.SetDelimiters(New String() {eFileInfo.Dlmtr})
                Dim i As Integer = -1
                While Not csv.EndOfData
                    i += 1
                    Dim fields As String() = csv.ReadFields()
                    ' The first record fixes the columns. With a header, its fields become column
                    ' names and the record is skipped. Without one, the columns are named Column0,
                    ' Column1 and so on, and the record is also kept as the first data row; for
                    ' example, three fields give Column0 to Column2.
                    If i = 0 Then
                        For j As Integer = 0 To fields.Length - 1
                            Dim cellVal As String _
                                = If(eFileInfo.HasHeader, fields(j), "Column" + CStr(j))
                            dt.Columns.Add(cellVal)
                        Next 'j
                        If eFileInfo.HasHeader Then
                            Continue While
                        End If
                    End If
                    ' A later record with more fields than the first makes Rows.Add throw, and
                    ' ReadFileToTable reports it; a shorter record leaves the remaining cells
                    ' without a value.
                    dt.Rows.Add(CType(fields, Object()))
                End While
            End Using
            eFileDataTable = dt
        End Sub

        Private Sub SaveTableToXmlFile(ByVal dt As DataTable, _
                                       ByVal fileInfo As TEFileInfo)

            ' The write mode is parsed by name from the TEInit setting, so that setting must name
            ' an XmlWriteMode member; otherwise Parse throws and SaveTableToFile reports it.
            Dim xwm As XmlWriteMode _
                    = CType([Enum].Parse(GetType(XmlWriteMode), TEInit.File_XmlWriteMode), XmlWriteMode)
            dt.WriteXml(fileInfo.FilePath, xwm)
        End Sub

        Private Sub SaveTableToCsvFile(ByVal dt As DataTable, _
                                       ByVal fileInfo As TEFileInfo)
            ' The whole file is built in one string and written at the end, so nothing is written
            ' if a row throws first.
            Dim buff As String = String.Empty
            'ヘッダー
            If fileInfo.HasHeader Then
                Dim titleStrRows As String = String.Empty
                For i As Integer = 0 To dt.Columns.Count - 1
                    Dim val As String = dt.Columns(i).ColumnName
                    If i < dt.Columns.Count - 1 Then
                        val += fileInfo.Dlmtr
                    End If
                    titleStrRows += val
                Next
                buff += titleStrRows + fileInfo.LfCode
            End If
            '本体
            For Each dr As DataRow In dt.Rows

                Dim dataStrRows As String = String.Empty
                For i As Integer = 0 To dt.Columns.Count - 1
                    ' Binary columns are written as empty cells.
                    Dim cellVal As String = If(dt.Columns(i).DataType.ToString = "System.Byte[]", _
                                        String.Empty, dr.Item(i).ToString())

                    ' A cell is quoted when it holds a quote, a space, the delimiter or a line
                    ' break, and its inner quotes are doubled: a"b becomes "a""b" and x y becomes
                    ' "x y".
                    If (cellVal.IndexOf(""""c) > -1 OrElse _
                        cellVal.IndexOf(" "c) > -1 OrElse _
                        cellVal.IndexOf(fileInfo.Dlmtr) > -1 OrElse _
                        cellVal.IndexOf(vbCrLf) > -1 OrElse _
                        cellVal.IndexOf(vbLf) > -1 OrElse _
                        cellVal.IndexOf(vbCr) > -1) Then
                        cellVal = """" & cellVal.Replace("""", """""") & """"
                    End If

                    If i < dt.Columns.Count - 1 Then
                        cellVal += fileInfo.Dlmtr
                    End If

                    dataStrRows += cellVal
                Next
                buff += dataStrRows + fileInfo.LfCode
            Next
            ' The file is replaced using the fileInfo encoding, and every line, the header
            ' included, ends with LfCode.
            File.WriteAllText(fileInfo.FilePath, buff, fileInfo.FileEnc)
        End Sub

        Private Sub DispErrMsg(ByVal ex As Exception, ByVal mbTitle As String, _
                               ByVal mbMsg As String, ByVal logMsg As String)
            '表示のみ用。
            MessageBox.Show(mbMsg + vbCrLf + vbCrLf + ex.Message, mbTitle, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)

            '出力内容を構築。
            If Not String.IsNullOrEmpty(logMsg) Then
                logMsg = vbCrLf + logMsg
            End If
            Dim dataInfo As String = Me.ToString
            If eDbConInfo IsNot Nothing AndAlso Not String.IsNullOrEmpty(eDbConInfo.ConStr) Then
                ' The connection string inside the ToString text is swapped for its masked form,
                ' so a Password or Pwd value from ConStr reaches the log masked.
                dataInfo = dataInfo.Replace(eDbConInfo.ConStr, MaskConStr(eDbConInfo.ConStr))
            End If
            ' The log entry holds the message, the source description, the extra detail, then the
            ' full exception text with its stack trace.
            Dim errLogBuff As String = mbMsg + vbCrLf + dataInfo + logMsg + vbCrLf + ex.ToString()

            WriteLog(errLogBuff, 1)
        End Sub

        '接続文字列のパスワードを伏せる
        Private Shared Function MaskConStr(ByVal conStr As String) As String
            Try
                ' The builder parses the string into key-value pairs whose keys match without
                ' regard to case, so pwd and PASSWORD are found too. For example, Server=s;Pwd=abc
                ' has its Pwd value replaced by *****.
                Dim csb As New DbConnectionStringBuilder()
                csb.ConnectionString = conStr
                For Each key As String In New String() {"Password", "Pwd"}
                    If csb.ContainsKey(key) Then
                        csb(key) = "*****"
                    End If
                Next
                Return csb.ConnectionString
            Catch
                ' A string the builder cannot parse is replaced entirely, so none of it reaches
                ' the log.
                Return "*****"
            End Try
        End Function

    End Class
End Namespace
