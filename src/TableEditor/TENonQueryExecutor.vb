' Runs one non-query SQL statement on a new background thread and reports progress through
' eShowStatusSigns, which must be set before NonQuery is called. Each status update is passed to
' eCtrl's thread with Invoke, which blocks the worker until the UI has handled it.
Imports System.Windows.Forms
Imports Bradanex.Util.ComUtil

Namespace TableEditor
    Class TENonQueryExecutor

        Friend eShowStatusSigns As ShowStatusSignsDelegate
        Private eCtrl As Control
        Private eData As TEData
        Private eNonQueryInfo As TESqlInfo

        Public Sub New(ByVal ctrl As Control, ByVal data As TEData, _
                        ByVal nonQueryInfo As TESqlInfo)
            eCtrl = ctrl
            eData = data
            eNonQueryInfo = nonQueryInfo
        End Sub

        Friend Sub NonQuery()
            Dim threadNonQuery As System.Threading.Thread _
                   = New System.Threading.Thread(AddressOf NonQuery_)
            threadNonQuery.Start()
        End Sub

        Private Sub NonQuery_()
            eCtrl.Invoke(eShowStatusSigns, New Object() _
                     {TEConst.STATUS_OPE_BACKGROUND, "実行しています..."})
            Dim cnt As Integer = eData.DoNonQuery(eNonQueryInfo)
            eCtrl.Invoke(eShowStatusSigns, New Object() _
                     {TEConst.STATUS_OPE_DONE, String.Empty})
            ' DoNonQuery returns -1 after showing its own error, so the count message appears only
            ' on success.
            If cnt >= 0 Then
                Dim msg As String = CStr(cnt) + "件処理しました"
                eCtrl.Invoke(eShowStatusSigns, New Object() _
                           {TEConst.STATUS_OPE_DONE, msg})
            End If
        End Sub

#Region "内部デリゲート定義"

        Friend Delegate Sub ShowStatusSignsDelegate(ByVal status As Integer, ByVal msg As String)

#End Region 'デリゲート定義

    End Class
End Namespace
