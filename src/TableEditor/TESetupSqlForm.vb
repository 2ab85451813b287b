' Loads named SQL statements from the XML file at eSqlListFile into a combo box and shows the
' selected statement's text in a text box. On OK, a typed name that is not yet listed is added in
' memory, and the current name and text go to eDoSqlOpe together with eSqlTypeNo. eSqlInfos and
' the combo items are filled side by side, so their indices match, and SelectedIndexChanged relies
' on this. Closing only hides the form, so the same instance can be shown again.
Option Strict On
Option Explicit On 
Imports Bradanex.Util
Imports System.Data.Common
Imports System.Xml
Imports System.Collections.Generic
Imports System.Windows.Forms

Namespace TableEditor
''' <summary>
''' SQL実行フォームクラス
''' </summary>
''' <remarks>
''' Load 時 ： sqlファイルを読み込み、コンボボックスにアイテムをセットする。
''' OK ボタン ：SQL実行をデータフォームに委譲する。 この時、コンボボックスに未出の SQL文の場合、アイテムを追加する。
''' </remarks>
Public MustInherit Class TESetupSqlForm
  Inherits Form
  ''' <summary>
  ''' Must be assigned before OK is clicked, because eBtn_Ok_Click invokes it without checking.
  ''' </summary>
  Friend eDoSqlOpe As TESetupSqlForm.DoSqlOpeDelegate
  Protected eSqlTypeNo As Integer
  Protected eSqlListFile As String
  ''' <summary>
  ''' Item i of this list belongs to combo item i, because SetControls and eBtn_Ok_Click add to both
  ''' in the same order.
  ''' </summary>
  Private eSqlInfos As List(Of TESqlInfo)

  Public Sub New(ByVal sqlTypeNo As Integer)
    Me.InitializeComponent()
    Me.eSqlTypeNo = sqlTypeNo
    ' Mono raises no MouseClick for a click on the list of a Simple combo, but a
    ' SelectionChangeCommitted for each one: there that counts the clicks.
    If TEUtil.OnMono Then
      AddHandler eCmb_SqlName.SelectionChangeCommitted, Sub(s, e) eCmb_SqlName_MouseClick(s, Nothing)
    End If
  End Sub


#Region "プロパティ"
  Friend ReadOnly Property SqlTypeNo As Integer
    Get
      Return eSqlTypeNo
    End Get
  End Property
#End Region

#Region "フォームイベント"
  Private Sub TESetupSqlForm_Load(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles MyBase.Load
    GetSqlList()
    SetControls()
  End Sub


  Private Sub eCmb_SqlName_MouseMove(ByVal sender As Object, _
                                     ByVal e As System.Windows.Forms.MouseEventArgs) _
                                                      Handles eCmb_SqlName.MouseMove
  End Sub


  ''' <summary>
  ''' The MinValue start makes the first interval huge, so a first click can never count as a double
  ''' click.
  ''' </summary>
  Private eClickTime As DateTime = DateTime.MinValue
  Private Sub eCmb_SqlName_MouseClick(ByVal sender As Object, _
                                      ByVal e As System.Windows.Forms.MouseEventArgs) _
                                                      Handles eCmb_SqlName.MouseClick
    Dim cTime As DateTime = DateTime.Now
    Dim d As TimeSpan = cTime - eClickTime
    eClickTime = cTime
    ' Two clicks closer together than Ctrl_DblClickSpan milliseconds act as OK. For example, with
    ' a span of 500, clicks at 0 ms and 300 ms give 300 < 500, so OK runs.
    If d.TotalMilliseconds < TEInit.Ctrl_DblClickSpan Then
      eBtn_Ok.PerformClick()
    End If
  End Sub

  Private Sub eCmb_SqlName_SelectedIndexChanged(ByVal sender As Object, _
                                      ByVal e As System.EventArgs) _
                                                      Handles eCmb_SqlName.SelectedIndexChanged
    Try
      ' An index of -1 when nothing is selected, or a missing list, throws here and is ignored,
      ' which leaves the text unchanged.
      Dim idx As Integer = DirectCast(sender, ComboBox).SelectedIndex
      Dim sqlInfo As TESqlInfo = eSqlInfos(idx)
      eTbx_SqlSent.Text = sqlInfo.SqlSent
    Catch
    End Try
  End Sub

  Private Sub eTbx_SqlSent_MouseEnter(ByVal sender As Object, _
                                      ByVal e As System.EventArgs) _
                                                      Handles eTbx_SqlSent.MouseEnter
    Dim tb As Control = DirectCast(sender, Control)
    tb.Focus()
  End Sub

  Private Sub eBtn_ListEdit_Click(ByVal sender As Object, _
                                  ByVal e As System.EventArgs) _
                                                  Handles eBtn_ListEdit.Click
    Call EditSqlListFile()
  End Sub

  Private Sub eBtn_ListUpd_Click(ByVal sender As Object, _
                                 ByVal e As System.EventArgs) _
                                                  Handles eBtn_ListUpd.Click
    GetSqlList()
    SetControls()
  End Sub

  Private Sub eBtn_Clear_Click(ByVal sender As Object, _
                               ByVal e As System.EventArgs) _
                                                 Handles eBtn_Clear.Click
    ' The selection is deleted in place: Mono's SendKeys("{DELETE}") reaches only the window that
    ' the window manager marks active, and types "." there.
    eTbx_SqlSent.Focus()
    eTbx_SqlSent.SelectAll()
    eTbx_SqlSent.SelectedText = String.Empty
  End Sub

  Private Sub eBtn_Copy_Click(ByVal sender As Object, _
                             ByVal e As System.EventArgs) _
                                               Handles eBtn_Copy.Click
    Dim sqlName As String = eCmb_SqlName.Text
    Dim sqlSent As String = eTbx_SqlSent.Text
    ' Plain replacement in order: an "@sqlSent" written inside the name is also replaced by the
    ' statement.
    Dim sqlStr As String = TEConst.FILE_SQLTAG_MODEL.Replace("@sqlName", sqlName).Replace("@sqlSent", sqlSent)
    ' The True argument keeps the data on the clipboard after the application exits.
    Clipboard.SetDataObject(sqlStr, True)
  End Sub

  Private Sub eBtn_Cancel_Click(ByVal sender As Object, _
                                ByVal e As System.EventArgs) _
                                                  Handles eBtn_Cancel.Click
    Me.Hide()
  End Sub

  Private Sub eBtn_Ok_Click(ByVal sender As Object, _
                            ByVal e As System.EventArgs) _
                                                  Handles eBtn_Ok.Click
    Dim text As String = eCmb_SqlName.Text
    ' The comparison uses the exact string. A new name is kept only in memory and is never written
    ' to the list file.
    If eCmb_SqlName.Items.Contains(text) = False Then
      Dim sqlInfo As New TESqlInfo
      sqlInfo.SqlName = text
      sqlInfo.SqlSent = eTbx_SqlSent.Text
      If eSqlInfos Is Nothing Then
        eSqlInfos = New List(Of TESqlInfo)
      End If
      eSqlInfos.Add(sqlInfo)
      eCmb_SqlName.Items.Add(text)
    End If
    ' Invoke runs the delegate synchronously on the form's thread, passing a fresh copy of the
    ' current name and text.
    Me.Invoke(eDoSqlOpe, eSqlTypeNo, GetSqlInfo())
    Me.Hide()
  End Sub

  Private Sub TESetupSqlForm_FormClosing(ByVal sender As Object, _
                                         ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                                                                      Handles MyBase.FormClosing
    ' Cancelling the close keeps the instance alive, so it can be shown again after hiding.
    e.Cancel = True
    Me.Hide()
  End Sub

#End Region

#Region "データ処理"
  Public Sub SetSqlInfo(ByVal sqlInfo As TESqlInfo)
    ' Setting the name may select a matching item, and SelectedIndexChanged then overwrites the
    ' text box, so the given statement must be set afterwards.
    eCmb_SqlName.Text = String.Empty
    eCmb_SqlName.Text = sqlInfo.SqlName
    eTbx_SqlSent.Text = sqlInfo.SqlSent
  End Sub

  Public Sub SetCmbFocus()
    eCmb_SqlName.Focus()
  End Sub

  Private Sub GetSqlList()
    Dim sqlList As XmlDocument = New XmlDocument
    Try
      sqlList.Load(eSqlListFile)
    Catch ex As Exception
      ComUtil.WriteLog("SQLリストファイル読み込み" + ControlChars.CrLf + ex.ToString, 1)
      Return
    End Try
    eSqlInfos = New List(Of TESqlInfo)
    Dim root As XmlElement = sqlList.DocumentElement
    ' Non-element nodes such as comments are skipped. Each element needs "name" and "sent"
    ' children, and a missing one throws.
    For Each sqlItem As XmlNode In root
      If sqlItem.NodeType = XmlNodeType.Element Then
        Dim sqlElm As XmlElement = DirectCast(sqlItem, XmlElement)
        Dim sqlName As String = sqlElm("name").InnerText
        Dim sqlSent As String = sqlElm("sent").InnerText
        Dim sqlInfo As New TESqlInfo
        sqlInfo.SqlName = sqlName
        sqlInfo.SqlSent = sqlSent
        eSqlInfos.Add(sqlInfo)
      End If
    Next
  End Sub

  Private Sub SetControls()
    If Not eSqlInfos Is Nothing Then
      eCmb_SqlName.Items.Clear()
      For Each info As TESqlInfo In eSqlInfos
        eCmb_SqlName.Items.Add(info.SqlName)
      Next
      ' Selecting index 0 raises SelectedIndexChanged, which shows the first statement.
      If eCmb_SqlName.Items.Count > 0 Then eCmb_SqlName.SelectedIndex = 0
    End If
  End Sub

  Private Function GetSqlInfo() As TESqlInfo
    Dim sqlInfo As New TESqlInfo
    sqlInfo.SqlName = eCmb_SqlName.Text
    sqlInfo.SqlSent = eTbx_SqlSent.Text
    Return sqlInfo
  End Function
#End Region

#Region "サブルーチン"
  Private Sub EditSqlListFile()
    ' The editor runs as a separate process, so edits show only after the update button reloads
    ' the list.
    Process.Start(TEInit.File_Editor, eSqlListFile)
  End Sub
#End Region


  ''' <summary>
  ''' eDoSqlOpe must match this signature; OK passes eSqlTypeNo and the current name and text.
  ''' </summary>
  Friend Delegate Sub DoSqlOpeDelegate(ByVal sqlTypeNo As Integer, ByVal sqlInfo As TESqlInfo)
End Class

End Namespace
