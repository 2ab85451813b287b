' Runs one query on a background thread through TEData.DoQuery and, on success, hands the filled
' TESqlInfo to the UI through eDispTabPage, with status updates going through eShowStatusSigns.
' Both delegates must be set before QueryAndDisp is called, and each call to them is passed to
' eCtrl's thread with Invoke.
Imports System.Windows.Forms
Imports Bradanex.Util.ComUtil

Namespace TableEditor
    Class TETabPageFactory

        Friend eShowStatusSigns As ShowStatusSignsDelegate
        Friend eDispTabPage As DispTabPageDelegate

        Private eCtrl As Control
        Private eData As TEData
        Private eQueryInfo As TESqlInfo

        Public Sub New(ByVal ctrl As Control, ByVal data As TEData, _
                        ByVal queryInfo As TESqlInfo)
            eCtrl = ctrl
            eData = data
            eQueryInfo = queryInfo
        End Sub


        Friend Sub QueryAndDisp()
            Dim threadQuery As System.Threading.Thread _
                    = New System.Threading.Thread(AddressOf QueryAndDisp_)
            threadQuery.Start()
        End Sub

        Friend Sub StopQueryAndDisp()
            ' Cancels the running SELECT through the adapter that DoQuery stores on the TESqlInfo
            ' before filling, so this works only once DoQuery has reached that point.
            eQueryInfo.DbAdapter.SelectCommand.Cancel()
        End Sub

        Private Sub QueryAndDisp_()
            eCtrl.Invoke(eShowStatusSigns, New Object() _
                     {TEConst.STATUS_OPE_BACKGROUND, "問い合わせています..."})
            Dim ret As Boolean = eData.DoQuery(eQueryInfo)
            eCtrl.Invoke(eShowStatusSigns, New Object() _
                     {TEConst.STATUS_OPE_DONE, String.Empty})
            If ret Then
                eCtrl.Invoke(eDispTabPage, New Object() {eQueryInfo})
            End If
        End Sub


#Region "内部デリゲート定義"

        Friend Delegate Sub ShowStatusSignsDelegate(ByVal status As Integer, ByVal msg As String)
        Friend Delegate Sub DispTabPageDelegate(ByVal queryInfo As TESqlInfo)

#End Region 'デリゲート定義

    End Class
End Namespace
