Namespace TableEditor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TESetupConForm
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
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.eLbl_ConName = New System.Windows.Forms.Label()
        Me.eCmb_ConName = New System.Windows.Forms.ComboBox()
        Me.eBtn_ListEdit = New System.Windows.Forms.Button()
        Me.eLbl_ConStr = New System.Windows.Forms.Label()
        Me.eTbx_ConStr = New System.Windows.Forms.TextBox()
        Me.eLbl_Provider = New System.Windows.Forms.Label()
        Me.eCmb_Provider = New System.Windows.Forms.ComboBox()
        Me.eTbx_Provider_Expl = New System.Windows.Forms.TextBox()
        Me.eBtn_Ok = New System.Windows.Forms.Button()
        Me.eBtn_Cancel = New System.Windows.Forms.Button()
        Me.eLbl_Provider_Expl = New System.Windows.Forms.Label()
        Me.eBtn_ListUpd = New System.Windows.Forms.Button()
        Me.eLbl_DateFormat = New System.Windows.Forms.Label()
        Me.eTbx_DateFormat = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'eLbl_ConName
        '
        Me.eLbl_ConName.AutoSize = True
        Me.eLbl_ConName.Location = New System.Drawing.Point(6, 16)
        Me.eLbl_ConName.Name = "eLbl_ConName"
        Me.eLbl_ConName.Size = New System.Drawing.Size(53, 12)
        Me.eLbl_ConName.TabIndex = 0
        Me.eLbl_ConName.Text = "接続先名"
        Me.eLbl_ConName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCmb_ConName
        '
        Me.eCmb_ConName.FormattingEnabled = True
        ' No ItemHeight of 12: Mono draws no text in an item lower than the text; the font's height is used.
        Me.eCmb_ConName.Location = New System.Drawing.Point(93, 12)
        Me.eCmb_ConName.Name = "eCmb_ConName"
        Me.eCmb_ConName.Size = New System.Drawing.Size(355, 20)
        Me.eCmb_ConName.TabIndex = 1
        '
        'eBtn_ListEdit
        '
        Me.eBtn_ListEdit.Location = New System.Drawing.Point(454, 12)
        Me.eBtn_ListEdit.Name = "eBtn_ListEdit"
        Me.eBtn_ListEdit.Size = New System.Drawing.Size(38, 21)
        Me.eBtn_ListEdit.TabIndex = 2
        Me.eBtn_ListEdit.Text = "編集"
        Me.eBtn_ListEdit.UseVisualStyleBackColor = True
        '
        'eLbl_ConStr
        '
        Me.eLbl_ConStr.AutoSize = True
        Me.eLbl_ConStr.Location = New System.Drawing.Point(6, 45)
        Me.eLbl_ConStr.Name = "eLbl_ConStr"
        Me.eLbl_ConStr.Size = New System.Drawing.Size(65, 12)
        Me.eLbl_ConStr.TabIndex = 3
        Me.eLbl_ConStr.Text = "接続文字列"
        Me.eLbl_ConStr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eTbx_ConStr
        '
        Me.eTbx_ConStr.Location = New System.Drawing.Point(93, 41)
        Me.eTbx_ConStr.Name = "eTbx_ConStr"
        Me.eTbx_ConStr.Size = New System.Drawing.Size(443, 19)
        Me.eTbx_ConStr.TabIndex = 4
        '
        'eLbl_Provider
        '
        Me.eLbl_Provider.AutoSize = True
        Me.eLbl_Provider.Location = New System.Drawing.Point(6, 74)
        Me.eLbl_Provider.Name = "eLbl_Provider"
        Me.eLbl_Provider.Size = New System.Drawing.Size(85, 12)
        Me.eLbl_Provider.TabIndex = 5
        Me.eLbl_Provider.Text = "データ・プロバイダ"
        Me.eLbl_Provider.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCmb_Provider
        '
        Me.eCmb_Provider.FormattingEnabled = True
        ' No ItemHeight of 12: Mono draws no text in an item lower than the text; the font's height is used.
        Me.eCmb_Provider.Location = New System.Drawing.Point(93, 69)
        Me.eCmb_Provider.Name = "eCmb_Provider"
        Me.eCmb_Provider.Size = New System.Drawing.Size(443, 20)
        Me.eCmb_Provider.TabIndex = 6
        '
        'eTbx_Provider_Expl
        '
        Me.eTbx_Provider_Expl.Location = New System.Drawing.Point(93, 98)
        Me.eTbx_Provider_Expl.Multiline = True
        Me.eTbx_Provider_Expl.Name = "eTbx_Provider_Expl"
        Me.eTbx_Provider_Expl.ReadOnly = True
        Me.eTbx_Provider_Expl.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.eTbx_Provider_Expl.Size = New System.Drawing.Size(443, 105)
        Me.eTbx_Provider_Expl.TabIndex = 7
        Me.eTbx_Provider_Expl.WordWrap = False
        '
        'eBtn_Ok
        '
        Me.eBtn_Ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.eBtn_Ok.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.eBtn_Ok.Location = New System.Drawing.Point(408, 244)
        Me.eBtn_Ok.Name = "eBtn_Ok"
        Me.eBtn_Ok.Size = New System.Drawing.Size(60, 24)
        Me.eBtn_Ok.TabIndex = 8
        Me.eBtn_Ok.Text = "接続"
        Me.eBtn_Ok.UseVisualStyleBackColor = True
        '
        'eBtn_Cancel
        '
        Me.eBtn_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.eBtn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.eBtn_Cancel.Location = New System.Drawing.Point(476, 244)
        Me.eBtn_Cancel.Name = "eBtn_Cancel"
        Me.eBtn_Cancel.Size = New System.Drawing.Size(60, 24)
        Me.eBtn_Cancel.TabIndex = 9
        Me.eBtn_Cancel.Text = "キャンセル"
        Me.eBtn_Cancel.UseVisualStyleBackColor = True
        '
        'eLbl_Provider_Expl
        '
        Me.eLbl_Provider_Expl.AutoSize = True
        Me.eLbl_Provider_Expl.Location = New System.Drawing.Point(6, 103)
        Me.eLbl_Provider_Expl.Name = "eLbl_Provider_Expl"
        Me.eLbl_Provider_Expl.Size = New System.Drawing.Size(29, 12)
        Me.eLbl_Provider_Expl.TabIndex = 11
        Me.eLbl_Provider_Expl.Text = "説明"
        Me.eLbl_Provider_Expl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eBtn_ListUpd
        '
        Me.eBtn_ListUpd.Location = New System.Drawing.Point(498, 12)
        Me.eBtn_ListUpd.Name = "eBtn_ListUpd"
        Me.eBtn_ListUpd.Size = New System.Drawing.Size(38, 21)
        Me.eBtn_ListUpd.TabIndex = 12
        Me.eBtn_ListUpd.Text = "再読"
        Me.eBtn_ListUpd.UseVisualStyleBackColor = True
        '
        'eLbl_DateFormat
        '
        Me.eLbl_DateFormat.AutoSize = True
        Me.eLbl_DateFormat.Location = New System.Drawing.Point(6, 216)
        Me.eLbl_DateFormat.Name = "eLbl_DateFormat"
        Me.eLbl_DateFormat.Size = New System.Drawing.Size(89, 12)
        Me.eLbl_DateFormat.TabIndex = 13
        Me.eLbl_DateFormat.Text = "日付型表示書式"
        Me.eLbl_DateFormat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eTbx_DateFormat
        '
        Me.eTbx_DateFormat.Location = New System.Drawing.Point(93, 212)
        Me.eTbx_DateFormat.Name = "eTbx_DateFormat"
        Me.eTbx_DateFormat.Size = New System.Drawing.Size(443, 19)
        Me.eTbx_DateFormat.TabIndex = 14
        '
        'TESetupConForm
        '
        Me.AcceptButton = Me.eBtn_Ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.eBtn_Cancel
        Me.ClientSize = New System.Drawing.Size(544, 278)
        Me.Controls.Add(Me.eTbx_DateFormat)
        Me.Controls.Add(Me.eLbl_DateFormat)
        Me.Controls.Add(Me.eBtn_ListUpd)
        Me.Controls.Add(Me.eLbl_Provider_Expl)
        Me.Controls.Add(Me.eBtn_Cancel)
        Me.Controls.Add(Me.eBtn_Ok)
        Me.Controls.Add(Me.eTbx_Provider_Expl)
        Me.Controls.Add(Me.eCmb_Provider)
        Me.Controls.Add(Me.eLbl_Provider)
        Me.Controls.Add(Me.eTbx_ConStr)
        Me.Controls.Add(Me.eLbl_ConStr)
        Me.Controls.Add(Me.eBtn_ListEdit)
        Me.Controls.Add(Me.eCmb_ConName)
        Me.Controls.Add(Me.eLbl_ConName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TESetupConForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "接続先設定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents eLbl_ConName As System.Windows.Forms.Label
    Friend WithEvents eCmb_ConName As System.Windows.Forms.ComboBox
    Friend WithEvents eBtn_ListEdit As System.Windows.Forms.Button
    Friend WithEvents eLbl_ConStr As System.Windows.Forms.Label
    Friend WithEvents eTbx_ConStr As System.Windows.Forms.TextBox
    Friend WithEvents eLbl_Provider As System.Windows.Forms.Label
    Friend WithEvents eCmb_Provider As System.Windows.Forms.ComboBox
    Friend WithEvents eTbx_Provider_Expl As System.Windows.Forms.TextBox
    Friend WithEvents eBtn_Ok As System.Windows.Forms.Button
    Friend WithEvents eBtn_Cancel As System.Windows.Forms.Button
    Friend WithEvents eLbl_Provider_Expl As System.Windows.Forms.Label
    Friend WithEvents eBtn_ListUpd As System.Windows.Forms.Button
    Friend WithEvents eLbl_DateFormat As System.Windows.Forms.Label
    Friend WithEvents eTbx_DateFormat As System.Windows.Forms.TextBox
End Class
End Namespace
