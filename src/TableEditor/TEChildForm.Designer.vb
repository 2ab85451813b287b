Namespace TableEditor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TEChildForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TEChildForm))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.eTsMi_File = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_File_Close = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.eTsMi_Ope = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_Ope_Tran = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_Ope_Tran_Start = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_Ope_Tran_Cmit = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_Ope_Tran_Rlbk = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.eTsMi_Ope_Sql = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_Ope_Sql_Query = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_Ope_Sql_NQuery = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.eTspCmb_Ope_Tran_Start = New System.Windows.Forms.ToolStripComboBox
        Me.eTspBtn_Ope_Tran_Start = New System.Windows.Forms.ToolStripButton
        Me.eTspBtn_Ope_Tran_End_Cmit = New System.Windows.Forms.ToolStripButton
        Me.eTspBtn_Ope_Tran_End_Rlbk = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.eTspBtn_Ope_Sql_Query = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.eTspBtn_Con_Info = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.BtnTabControl1 = New Bradanex.Com.Forms.BtnTabControl
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTsMi_File, Me.eTsMi_Ope})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(519, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'eTsMi_File
        '
        Me.eTsMi_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTsMi_File_Close, Me.ToolStripMenuItem1})
        Me.eTsMi_File.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.eTsMi_File.Name = "eTsMi_File"
        Me.eTsMi_File.Size = New System.Drawing.Size(66, 20)
        Me.eTsMi_File.Text = "ファイル(&F)"
        '
        'eTsMi_File_Close
        '
        Me.eTsMi_File_Close.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.eTsMi_File_Close.MergeIndex = 2
        Me.eTsMi_File_Close.Name = "eTsMi_File_Close"
        Me.eTsMi_File_Close.Size = New System.Drawing.Size(116, 22)
        Me.eTsMi_File_Close.Text = "閉じる(&C)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripMenuItem1.MergeIndex = 3
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(113, 6)
        '
        'eTsMi_Ope
        '
        Me.eTsMi_Ope.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTsMi_Ope_Tran, Me.ToolStripMenuItem2, Me.eTsMi_Ope_Sql})
        Me.eTsMi_Ope.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.eTsMi_Ope.Name = "eTsMi_Ope"
        Me.eTsMi_Ope.Size = New System.Drawing.Size(57, 20)
        Me.eTsMi_Ope.Text = "操作(&O)"
        '
        'eTsMi_Ope_Tran
        '
        Me.eTsMi_Ope_Tran.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTsMi_Ope_Tran_Start, Me.eTsMi_Ope_Tran_Cmit, Me.eTsMi_Ope_Tran_Rlbk})
        Me.eTsMi_Ope_Tran.Name = "eTsMi_Ope_Tran"
        Me.eTsMi_Ope_Tran.Size = New System.Drawing.Size(153, 22)
        Me.eTsMi_Ope_Tran.Text = "トランザクション(&T)"
        '
        'eTsMi_Ope_Tran_Start
        '
        Me.eTsMi_Ope_Tran_Start.Name = "eTsMi_Ope_Tran_Start"
        Me.eTsMi_Ope_Tran_Start.Size = New System.Drawing.Size(140, 22)
        Me.eTsMi_Ope_Tran_Start.Text = "開始(&S)"
        '
        'eTsMi_Ope_Tran_Cmit
        '
        Me.eTsMi_Ope_Tran_Cmit.Enabled = False
        Me.eTsMi_Ope_Tran_Cmit.Name = "eTsMi_Ope_Tran_Cmit"
        Me.eTsMi_Ope_Tran_Cmit.Size = New System.Drawing.Size(140, 22)
        Me.eTsMi_Ope_Tran_Cmit.Text = "コミット(&C)"
        '
        'eTsMi_Ope_Tran_Rlbk
        '
        Me.eTsMi_Ope_Tran_Rlbk.Enabled = False
        Me.eTsMi_Ope_Tran_Rlbk.Name = "eTsMi_Ope_Tran_Rlbk"
        Me.eTsMi_Ope_Tran_Rlbk.Size = New System.Drawing.Size(140, 22)
        Me.eTsMi_Ope_Tran_Rlbk.Text = "ロールバック(&R)"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(150, 6)
        '
        'eTsMi_Ope_Sql
        '
        Me.eTsMi_Ope_Sql.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTsMi_Ope_Sql_Query, Me.eTsMi_Ope_Sql_NQuery})
        Me.eTsMi_Ope_Sql.Name = "eTsMi_Ope_Sql"
        Me.eTsMi_Ope_Sql.Size = New System.Drawing.Size(153, 22)
        Me.eTsMi_Ope_Sql.Text = "SQL実行(&S)"
        '
        'eTsMi_Ope_Sql_Query
        '
        Me.eTsMi_Ope_Sql_Query.Name = "eTsMi_Ope_Sql_Query"
        Me.eTsMi_Ope_Sql_Query.Size = New System.Drawing.Size(128, 22)
        Me.eTsMi_Ope_Sql_Query.Text = "クエリ(&Q)..."
        '
        'eTsMi_Ope_Sql_NQuery
        '
        Me.eTsMi_Ope_Sql_NQuery.Name = "eTsMi_Ope_Sql_NQuery"
        Me.eTsMi_Ope_Sql_NQuery.Size = New System.Drawing.Size(128, 22)
        Me.eTsMi_Ope_Sql_NQuery.Text = "非クエリ(&N)..."
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTspCmb_Ope_Tran_Start, Me.eTspBtn_Ope_Tran_Start, Me.eTspBtn_Ope_Tran_End_Cmit, Me.eTspBtn_Ope_Tran_End_Rlbk, Me.ToolStripSeparator1, Me.eTspBtn_Ope_Sql_Query, Me.ToolStripSeparator2, Me.eTspBtn_Con_Info, Me.ToolStripSeparator3})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(519, 23)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'eTspCmb_Ope_Tran_Start
        '
        Me.eTspCmb_Ope_Tran_Start.AutoSize = False
        Me.eTspCmb_Ope_Tran_Start.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.eTspCmb_Ope_Tran_Start.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.eTspCmb_Ope_Tran_Start.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.eTspCmb_Ope_Tran_Start.MergeIndex = 2
        Me.eTspCmb_Ope_Tran_Start.Name = "eTspCmb_Ope_Tran_Start"
        Me.eTspCmb_Ope_Tran_Start.Size = New System.Drawing.Size(121, 20)
        Me.eTspCmb_Ope_Tran_Start.ToolTipText = "トランザクション分離レベル"
        '
        'eTspBtn_Ope_Tran_Start
        '
        Me.eTspBtn_Ope_Tran_Start.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.eTspBtn_Ope_Tran_Start.Image = My.Resources.Resources.TranStart
        Me.eTspBtn_Ope_Tran_Start.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.eTspBtn_Ope_Tran_Start.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.eTspBtn_Ope_Tran_Start.MergeIndex = 3
        Me.eTspBtn_Ope_Tran_Start.Name = "eTspBtn_Ope_Tran_Start"
        Me.eTspBtn_Ope_Tran_Start.Size = New System.Drawing.Size(23, 20)
        Me.eTspBtn_Ope_Tran_Start.ToolTipText = "トランザクション開始"
        '
        'eTspBtn_Ope_Tran_End_Cmit
        '
        Me.eTspBtn_Ope_Tran_End_Cmit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.eTspBtn_Ope_Tran_End_Cmit.Enabled = False
        Me.eTspBtn_Ope_Tran_End_Cmit.Image = My.Resources.Resources.Commit
        Me.eTspBtn_Ope_Tran_End_Cmit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.eTspBtn_Ope_Tran_End_Cmit.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.eTspBtn_Ope_Tran_End_Cmit.MergeIndex = 4
        Me.eTspBtn_Ope_Tran_End_Cmit.Name = "eTspBtn_Ope_Tran_End_Cmit"
        Me.eTspBtn_Ope_Tran_End_Cmit.Size = New System.Drawing.Size(23, 20)
        Me.eTspBtn_Ope_Tran_End_Cmit.ToolTipText = "コミット"
        '
        'eTspBtn_Ope_Tran_End_Rlbk
        '
        Me.eTspBtn_Ope_Tran_End_Rlbk.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.eTspBtn_Ope_Tran_End_Rlbk.Enabled = False
        Me.eTspBtn_Ope_Tran_End_Rlbk.Image = My.Resources.Resources.Rollback
        Me.eTspBtn_Ope_Tran_End_Rlbk.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.eTspBtn_Ope_Tran_End_Rlbk.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.eTspBtn_Ope_Tran_End_Rlbk.MergeIndex = 5
        Me.eTspBtn_Ope_Tran_End_Rlbk.Name = "eTspBtn_Ope_Tran_End_Rlbk"
        Me.eTspBtn_Ope_Tran_End_Rlbk.Size = New System.Drawing.Size(23, 20)
        Me.eTspBtn_Ope_Tran_End_Rlbk.ToolTipText = "ロールバック"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator1.MergeIndex = 6
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'eTspBtn_Ope_Sql_Query
        '
        Me.eTspBtn_Ope_Sql_Query.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.eTspBtn_Ope_Sql_Query.Image = My.Resources.Resources.SqlQuery
        Me.eTspBtn_Ope_Sql_Query.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.eTspBtn_Ope_Sql_Query.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.eTspBtn_Ope_Sql_Query.MergeIndex = 7
        Me.eTspBtn_Ope_Sql_Query.Name = "eTspBtn_Ope_Sql_Query"
        Me.eTspBtn_Ope_Sql_Query.Size = New System.Drawing.Size(23, 20)
        Me.eTspBtn_Ope_Sql_Query.ToolTipText = "SQL実行(クエリ)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator2.MergeIndex = 8
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 23)
        '
        'eTspBtn_Con_Info
        '
        Me.eTspBtn_Con_Info.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.eTspBtn_Con_Info.Image = My.Resources.Resources.ConInfo
        Me.eTspBtn_Con_Info.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.eTspBtn_Con_Info.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.eTspBtn_Con_Info.MergeIndex = 9
        Me.eTspBtn_Con_Info.Name = "eTspBtn_Con_Info"
        Me.eTspBtn_Con_Info.Size = New System.Drawing.Size(23, 20)
        Me.eTspBtn_Con_Info.Text = "ToolStripButton1"
        Me.eTspBtn_Con_Info.ToolTipText = "接続情報"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator3.MergeIndex = 10
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 23)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 326)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(519, 20)
        Me.StatusStrip1.TabIndex = 3
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Margin = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(65, 13)
        Me.ToolStripStatusLabel1.Text = "接続しました"
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnTabControl1
        '
        Me.BtnTabControl1.AllowDD = True
        Me.BtnTabControl1.AllowDrop = True
        Me.BtnTabControl1.AllowedDragDropEffects = System.Windows.Forms.DragDropEffects.Move
        Me.BtnTabControl1.AllowedTabPageType = GetType(System.Windows.Forms.TabPage)
        Me.BtnTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnTabControl1.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.BtnTabControl1.Location = New System.Drawing.Point(0, 47)
        Me.BtnTabControl1.Name = "BtnTabControl1"
        Me.BtnTabControl1.SelectedIndex = 0
        Me.BtnTabControl1.ShowToolTips = True
        Me.BtnTabControl1.Size = New System.Drawing.Size(519, 279)
        Me.BtnTabControl1.TabIndex = 2
        Me.BtnTabControl1.TabLabelSX = 5
        Me.BtnTabControl1.TabLabelSY = 5
        Me.BtnTabControl1.TabLabelX = 2
        Me.BtnTabControl1.TabLabelY = 3
        Me.BtnTabControl1.TabSelBackClr = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.BtnTabControl1.TabSelForeClr = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnTabControl1.WithTabBtn = True
        '
        'TEChildForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(519, 346)
        Me.Controls.Add(Me.BtnTabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "TEChildForm"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents eTsMi_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents eTspBtn_Ope_Tran_End_Cmit As System.Windows.Forms.ToolStripButton
    Friend WithEvents eTspBtn_Ope_Tran_End_Rlbk As System.Windows.Forms.ToolStripButton
    Friend WithEvents eTsMi_Ope_Sql_Query As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Ope_Sql_NQuery As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents eTspBtn_Ope_Sql_Query As System.Windows.Forms.ToolStripButton
    Friend WithEvents eTspCmb_Ope_Tran_Start As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents eTspBtn_Ope_Tran_Start As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnTabControl1 As Bradanex.Com.Forms.BtnTabControl
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents eTsMi_File_Close As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Ope As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Ope_Tran As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Ope_Tran_Start As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents eTsMi_Ope_Sql As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Ope_Tran_Cmit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Ope_Tran_Rlbk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents eTspBtn_Con_Info As System.Windows.Forms.ToolStripButton
End Class
End Namespace
