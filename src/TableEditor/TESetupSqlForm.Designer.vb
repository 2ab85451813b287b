Namespace TableEditor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TESetupSqlForm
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
    Me.eBtn_ListUpd = New System.Windows.Forms.Button
    Me.eTbx_SqlSent = New System.Windows.Forms.TextBox
    Me.eBtn_ListEdit = New System.Windows.Forms.Button
    Me.eCmb_SqlName = New System.Windows.Forms.ComboBox
    Me.eBtn_Cancel = New System.Windows.Forms.Button
    Me.eBtn_Ok = New System.Windows.Forms.Button
    Me.eBtn_Clear = New System.Windows.Forms.Button
    Me.Panel2 = New System.Windows.Forms.Panel
    Me.eBtn_Copy = New System.Windows.Forms.Button
    Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
    Me.Panel3 = New System.Windows.Forms.Panel
    Me.Panel1 = New System.Windows.Forms.Panel
    Me.Panel2.SuspendLayout()
    Me.SplitContainer1.Panel1.SuspendLayout()
    Me.SplitContainer1.Panel2.SuspendLayout()
    Me.SplitContainer1.SuspendLayout()
    Me.Panel3.SuspendLayout()
    Me.Panel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'eBtn_ListUpd
    '
    Me.eBtn_ListUpd.Location = New System.Drawing.Point(7, 28)
    Me.eBtn_ListUpd.Name = "eBtn_ListUpd"
    Me.eBtn_ListUpd.Size = New System.Drawing.Size(38, 21)
    Me.eBtn_ListUpd.TabIndex = 1
    Me.eBtn_ListUpd.Text = "再読"
    Me.eBtn_ListUpd.UseVisualStyleBackColor = True
    '
    'eTbx_SqlSent
    '
    Me.eTbx_SqlSent.Dock = System.Windows.Forms.DockStyle.Fill
    Me.eTbx_SqlSent.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.eTbx_SqlSent.Location = New System.Drawing.Point(0, 0)
    Me.eTbx_SqlSent.Multiline = True
    Me.eTbx_SqlSent.Name = "eTbx_SqlSent"
    Me.eTbx_SqlSent.ScrollBars = System.Windows.Forms.ScrollBars.Both
    Me.eTbx_SqlSent.Size = New System.Drawing.Size(407, 205)
    Me.eTbx_SqlSent.TabIndex = 0
    Me.eTbx_SqlSent.WordWrap = False
    '
    'eBtn_ListEdit
    '
    Me.eBtn_ListEdit.Location = New System.Drawing.Point(7, 0)
    Me.eBtn_ListEdit.Name = "eBtn_ListEdit"
    Me.eBtn_ListEdit.Size = New System.Drawing.Size(38, 21)
    Me.eBtn_ListEdit.TabIndex = 0
    Me.eBtn_ListEdit.Text = "編集"
    Me.eBtn_ListEdit.UseVisualStyleBackColor = True
    '
    'eCmb_SqlName
    '
    Me.eCmb_SqlName.Dock = System.Windows.Forms.DockStyle.Fill
    Me.eCmb_SqlName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
    Me.eCmb_SqlName.FormattingEnabled = True
    ' No ItemHeight of 12: Mono draws no text in an item lower than the text; the font's height is used.
    Me.eCmb_SqlName.Location = New System.Drawing.Point(0, 0)
    Me.eCmb_SqlName.Name = "eCmb_SqlName"
    Me.eCmb_SqlName.Size = New System.Drawing.Size(361, 120)
    Me.eCmb_SqlName.TabIndex = 0
    '
    'eBtn_Cancel
    '
    Me.eBtn_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.eBtn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.eBtn_Cancel.Location = New System.Drawing.Point(355, 0)
    Me.eBtn_Cancel.Name = "eBtn_Cancel"
    Me.eBtn_Cancel.Size = New System.Drawing.Size(60, 24)
    Me.eBtn_Cancel.TabIndex = 2
    Me.eBtn_Cancel.Text = "キャンセル"
    Me.eBtn_Cancel.UseVisualStyleBackColor = True
    '
    'eBtn_Ok
    '
    Me.eBtn_Ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.eBtn_Ok.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.eBtn_Ok.Location = New System.Drawing.Point(287, 0)
    Me.eBtn_Ok.Name = "eBtn_Ok"
    Me.eBtn_Ok.Size = New System.Drawing.Size(60, 24)
    Me.eBtn_Ok.TabIndex = 1
    Me.eBtn_Ok.Text = "OK"
    Me.eBtn_Ok.UseVisualStyleBackColor = True
    '
    'eBtn_Clear
    '
    Me.eBtn_Clear.Location = New System.Drawing.Point(8, 0)
    Me.eBtn_Clear.Name = "eBtn_Clear"
    Me.eBtn_Clear.Size = New System.Drawing.Size(60, 24)
    Me.eBtn_Clear.TabIndex = 0
    Me.eBtn_Clear.Text = "クリア"
    Me.eBtn_Clear.UseVisualStyleBackColor = True
    '
    'Panel2
    '
    Me.Panel2.Controls.Add(Me.eBtn_Copy)
    Me.Panel2.Controls.Add(Me.eBtn_Clear)
    Me.Panel2.Controls.Add(Me.eBtn_Cancel)
    Me.Panel2.Controls.Add(Me.eBtn_Ok)
    Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.Panel2.Location = New System.Drawing.Point(0, 352)
    Me.Panel2.Name = "Panel2"
    Me.Panel2.Size = New System.Drawing.Size(422, 33)
    Me.Panel2.TabIndex = 1
    '
    'eBtn_Copy
    '
    Me.eBtn_Copy.Location = New System.Drawing.Point(76, 0)
    Me.eBtn_Copy.Name = "eBtn_Copy"
    Me.eBtn_Copy.Size = New System.Drawing.Size(60, 24)
    Me.eBtn_Copy.TabIndex = 3
    Me.eBtn_Copy.Text = "コピー"
    Me.eBtn_Copy.UseVisualStyleBackColor = True
    '
    'SplitContainer1
    '
    Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.SplitContainer1.Location = New System.Drawing.Point(8, 12)
    Me.SplitContainer1.Name = "SplitContainer1"
    Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
    '
    'SplitContainer1.Panel1
    '
    Me.SplitContainer1.Panel1.Controls.Add(Me.eCmb_SqlName)
    Me.SplitContainer1.Panel1.Controls.Add(Me.Panel3)
    '
    'SplitContainer1.Panel2
    '
    Me.SplitContainer1.Panel2.Controls.Add(Me.eTbx_SqlSent)
    Me.SplitContainer1.Size = New System.Drawing.Size(407, 329)
    Me.SplitContainer1.SplitterDistance = 120
    Me.SplitContainer1.TabIndex = 0
    '
    'Panel3
    '
    Me.Panel3.Controls.Add(Me.eBtn_ListEdit)
    Me.Panel3.Controls.Add(Me.eBtn_ListUpd)
    Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
    Me.Panel3.Location = New System.Drawing.Point(361, 0)
    Me.Panel3.Name = "Panel3"
    Me.Panel3.Size = New System.Drawing.Size(46, 120)
    Me.Panel3.TabIndex = 1
    '
    'Panel1
    '
    Me.Panel1.Controls.Add(Me.SplitContainer1)
    Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Panel1.Location = New System.Drawing.Point(0, 0)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(422, 352)
    Me.Panel1.TabIndex = 0
    '
    'TESetupSqlForm
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(422, 385)
    Me.Controls.Add(Me.Panel1)
    Me.Controls.Add(Me.Panel2)
    Me.Name = "TESetupSqlForm"
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "SQL実行 － "
    Me.Panel2.ResumeLayout(False)
    Me.SplitContainer1.Panel1.ResumeLayout(False)
    Me.SplitContainer1.Panel2.ResumeLayout(False)
    Me.SplitContainer1.Panel2.PerformLayout()
    Me.SplitContainer1.ResumeLayout(False)
    Me.Panel3.ResumeLayout(False)
    Me.Panel1.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents eBtn_ListUpd As System.Windows.Forms.Button
  Friend WithEvents eTbx_SqlSent As System.Windows.Forms.TextBox
  Friend WithEvents eBtn_ListEdit As System.Windows.Forms.Button
  Friend WithEvents eCmb_SqlName As System.Windows.Forms.ComboBox
  Friend WithEvents eBtn_Cancel As System.Windows.Forms.Button
  Friend WithEvents eBtn_Ok As System.Windows.Forms.Button
  Friend WithEvents eBtn_Clear As System.Windows.Forms.Button
  Friend WithEvents Panel2 As System.Windows.Forms.Panel
  Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents Panel3 As System.Windows.Forms.Panel
  Friend WithEvents eBtn_Copy As System.Windows.Forms.Button
End Class
End Namespace
