Namespace TableEditor
Partial Class TEFileForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.eCmb_FilePath = New System.Windows.Forms.ComboBox
        Me.eBtn_Ref = New System.Windows.Forms.Button
        Me.eBtn_OpSv = New System.Windows.Forms.Button
        Me.eBtn_Cancel = New System.Windows.Forms.Button
        Me.eRdo_Utf8 = New System.Windows.Forms.RadioButton
        Me.eRdo_SJis = New System.Windows.Forms.RadioButton
        Me.eRdo_EucJp = New System.Windows.Forms.RadioButton
        Me.ePnl_Disp = New System.Windows.Forms.Panel
        Me.ePnl_Code = New System.Windows.Forms.Panel
        Me.eCmb_CodePage = New System.Windows.Forms.ComboBox
        Me.eRdo_CodePage = New System.Windows.Forms.RadioButton
        Me.eTbx_Disp = New System.Windows.Forms.TextBox
        Me.ePnl_Delimiter = New System.Windows.Forms.Panel
        Me.eLbl_Delimiter = New System.Windows.Forms.Label
        Me.eCmb_Delimiter = New System.Windows.Forms.ComboBox
        Me.ePnl_CmtChr = New System.Windows.Forms.Panel
        Me.eLbl_CmtChr = New System.Windows.Forms.Label
        Me.eTbx_CmtChr = New System.Windows.Forms.TextBox
        Me.ePnl_LfCode = New System.Windows.Forms.Panel
        Me.eLbl_LfCode = New System.Windows.Forms.Label
        Me.eCmb_LfCode = New System.Windows.Forms.ComboBox
        Me.eChk_Header = New System.Windows.Forms.CheckBox
        Me.ePnl_Ope = New System.Windows.Forms.Panel
        Me.eRdo_Add = New System.Windows.Forms.RadioButton
        Me.eRdo_Open = New System.Windows.Forms.RadioButton
        Me.ePnl_Csv = New System.Windows.Forms.Panel
        Me.ePnl_Disp.SuspendLayout()
        Me.ePnl_Code.SuspendLayout()
        Me.ePnl_Delimiter.SuspendLayout()
        Me.ePnl_CmtChr.SuspendLayout()
        Me.ePnl_LfCode.SuspendLayout()
        Me.ePnl_Ope.SuspendLayout()
        Me.ePnl_Csv.SuspendLayout()
        Me.SuspendLayout()
        '
        'eCmb_FilePath
        '
        Me.eCmb_FilePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.eCmb_FilePath.FormattingEnabled = True
        Me.eCmb_FilePath.Location = New System.Drawing.Point(10, 10)
        Me.eCmb_FilePath.Name = "eCmb_FilePath"
        Me.eCmb_FilePath.Size = New System.Drawing.Size(474, 20)
        Me.eCmb_FilePath.TabIndex = 0
        '
        'eBtn_Ref
        '
        Me.eBtn_Ref.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.eBtn_Ref.Location = New System.Drawing.Point(490, 10)
        Me.eBtn_Ref.Name = "eBtn_Ref"
        Me.eBtn_Ref.Size = New System.Drawing.Size(43, 21)
        Me.eBtn_Ref.TabIndex = 1
        Me.eBtn_Ref.Text = "参照..."
        Me.eBtn_Ref.UseVisualStyleBackColor = True
        '
        'eBtn_OpSv
        '
        Me.eBtn_OpSv.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.eBtn_OpSv.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.eBtn_OpSv.Location = New System.Drawing.Point(406, 290)
        Me.eBtn_OpSv.Name = "eBtn_OpSv"
        Me.eBtn_OpSv.Size = New System.Drawing.Size(60, 24)
        Me.eBtn_OpSv.TabIndex = 5
        Me.eBtn_OpSv.UseVisualStyleBackColor = True
        '
        'eBtn_Cancel
        '
        Me.eBtn_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.eBtn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.eBtn_Cancel.Location = New System.Drawing.Point(474, 290)
        Me.eBtn_Cancel.Name = "eBtn_Cancel"
        Me.eBtn_Cancel.Size = New System.Drawing.Size(60, 24)
        Me.eBtn_Cancel.TabIndex = 6
        Me.eBtn_Cancel.Text = "キャンセル"
        Me.eBtn_Cancel.UseVisualStyleBackColor = True
        '
        'eRdo_Utf8
        '
        Me.eRdo_Utf8.AutoSize = True
        Me.eRdo_Utf8.Location = New System.Drawing.Point(70, 2)
        Me.eRdo_Utf8.Name = "eRdo_Utf8"
        Me.eRdo_Utf8.Size = New System.Drawing.Size(57, 16)
        Me.eRdo_Utf8.TabIndex = 1
        Me.eRdo_Utf8.TabStop = True
        Me.eRdo_Utf8.Tag = "65001"
        Me.eRdo_Utf8.Text = "UTF-8"
        Me.eRdo_Utf8.UseVisualStyleBackColor = True
        '
        'eRdo_SJis
        '
        Me.eRdo_SJis.AutoSize = True
        Me.eRdo_SJis.Checked = True
        Me.eRdo_SJis.Location = New System.Drawing.Point(0, 2)
        Me.eRdo_SJis.Name = "eRdo_SJis"
        Me.eRdo_SJis.Size = New System.Drawing.Size(68, 16)
        Me.eRdo_SJis.TabIndex = 0
        Me.eRdo_SJis.TabStop = True
        Me.eRdo_SJis.Tag = "932"
        Me.eRdo_SJis.Text = "Shift_JIS"
        Me.eRdo_SJis.UseVisualStyleBackColor = True
        '
        'eRdo_EucJp
        '
        Me.eRdo_EucJp.AutoSize = True
        Me.eRdo_EucJp.Location = New System.Drawing.Point(129, 2)
        Me.eRdo_EucJp.Name = "eRdo_EucJp"
        Me.eRdo_EucJp.Size = New System.Drawing.Size(66, 16)
        Me.eRdo_EucJp.TabIndex = 2
        Me.eRdo_EucJp.TabStop = True
        Me.eRdo_EucJp.Tag = "51932"
        Me.eRdo_EucJp.Text = "EUC-JP"
        Me.eRdo_EucJp.UseVisualStyleBackColor = True
        '
        'ePnl_Disp
        '
        Me.ePnl_Disp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ePnl_Disp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ePnl_Disp.Controls.Add(Me.ePnl_Code)
        Me.ePnl_Disp.Controls.Add(Me.eTbx_Disp)
        Me.ePnl_Disp.Location = New System.Drawing.Point(10, 36)
        Me.ePnl_Disp.Name = "ePnl_Disp"
        Me.ePnl_Disp.Size = New System.Drawing.Size(523, 160)
        Me.ePnl_Disp.TabIndex = 2
        Me.ePnl_Disp.Tag = ""
        '
        'ePnl_Code
        '
        Me.ePnl_Code.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ePnl_Code.Controls.Add(Me.eCmb_CodePage)
        Me.ePnl_Code.Controls.Add(Me.eRdo_CodePage)
        Me.ePnl_Code.Controls.Add(Me.eRdo_Utf8)
        Me.ePnl_Code.Controls.Add(Me.eRdo_EucJp)
        Me.ePnl_Code.Controls.Add(Me.eRdo_SJis)
        Me.ePnl_Code.Location = New System.Drawing.Point(5, 132)
        Me.ePnl_Code.Name = "ePnl_Code"
        Me.ePnl_Code.Size = New System.Drawing.Size(456, 22)
        Me.ePnl_Code.TabIndex = 1
        '
        'eCmb_CodePage
        '
        Me.eCmb_CodePage.Enabled = False
        Me.eCmb_CodePage.FormattingEnabled = True
        Me.eCmb_CodePage.Location = New System.Drawing.Point(275, 0)
        Me.eCmb_CodePage.Name = "eCmb_CodePage"
        Me.eCmb_CodePage.Size = New System.Drawing.Size(166, 20)
        Me.eCmb_CodePage.TabIndex = 4
        '
        'eRdo_CodePage
        '
        Me.eRdo_CodePage.AutoSize = True
        Me.eRdo_CodePage.Location = New System.Drawing.Point(197, 2)
        Me.eRdo_CodePage.Name = "eRdo_CodePage"
        Me.eRdo_CodePage.Size = New System.Drawing.Size(80, 16)
        Me.eRdo_CodePage.TabIndex = 3
        Me.eRdo_CodePage.TabStop = True
        Me.eRdo_CodePage.Text = "コードページ"
        Me.eRdo_CodePage.UseVisualStyleBackColor = True
        '
        'eTbx_Disp
        '
        Me.eTbx_Disp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.eTbx_Disp.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.eTbx_Disp.Location = New System.Drawing.Point(4, 4)
        Me.eTbx_Disp.Multiline = True
        Me.eTbx_Disp.Name = "eTbx_Disp"
        Me.eTbx_Disp.ReadOnly = True
        Me.eTbx_Disp.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.eTbx_Disp.Size = New System.Drawing.Size(512, 123)
        Me.eTbx_Disp.TabIndex = 0
        Me.eTbx_Disp.Tag = ""
        Me.eTbx_Disp.WordWrap = False
        '
        'ePnl_Delimiter
        '
        Me.ePnl_Delimiter.Controls.Add(Me.eLbl_Delimiter)
        Me.ePnl_Delimiter.Controls.Add(Me.eCmb_Delimiter)
        Me.ePnl_Delimiter.Location = New System.Drawing.Point(5, 4)
        Me.ePnl_Delimiter.Name = "ePnl_Delimiter"
        Me.ePnl_Delimiter.Size = New System.Drawing.Size(121, 20)
        Me.ePnl_Delimiter.TabIndex = 0
        '
        'eLbl_Delimiter
        '
        Me.eLbl_Delimiter.AutoSize = True
        Me.eLbl_Delimiter.Location = New System.Drawing.Point(0, 4)
        Me.eLbl_Delimiter.Name = "eLbl_Delimiter"
        Me.eLbl_Delimiter.Size = New System.Drawing.Size(37, 12)
        Me.eLbl_Delimiter.TabIndex = 0
        Me.eLbl_Delimiter.Text = "デリミタ"
        '
        'eCmb_Delimiter
        '
        Me.eCmb_Delimiter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.eCmb_Delimiter.FormattingEnabled = True
        Me.eCmb_Delimiter.Location = New System.Drawing.Point(38, 0)
        Me.eCmb_Delimiter.Name = "eCmb_Delimiter"
        Me.eCmb_Delimiter.Size = New System.Drawing.Size(70, 20)
        Me.eCmb_Delimiter.TabIndex = 1
        '
        'ePnl_CmtChr
        '
        Me.ePnl_CmtChr.Controls.Add(Me.eLbl_CmtChr)
        Me.ePnl_CmtChr.Controls.Add(Me.eTbx_CmtChr)
        Me.ePnl_CmtChr.Location = New System.Drawing.Point(119, 4)
        Me.ePnl_CmtChr.Name = "ePnl_CmtChr"
        Me.ePnl_CmtChr.Size = New System.Drawing.Size(152, 20)
        Me.ePnl_CmtChr.TabIndex = 2
        '
        'eLbl_CmtChr
        '
        Me.eLbl_CmtChr.AutoSize = True
        Me.eLbl_CmtChr.Location = New System.Drawing.Point(0, 4)
        Me.eLbl_CmtChr.Name = "eLbl_CmtChr"
        Me.eLbl_CmtChr.Size = New System.Drawing.Size(108, 12)
        Me.eLbl_CmtChr.TabIndex = 0
        Me.eLbl_CmtChr.Text = "コメント行の先頭文字"
        '
        'eTbx_CmtChr
        '
        Me.eTbx_CmtChr.Location = New System.Drawing.Point(109, 0)
        Me.eTbx_CmtChr.Name = "eTbx_CmtChr"
        Me.eTbx_CmtChr.Size = New System.Drawing.Size(32, 19)
        Me.eTbx_CmtChr.TabIndex = 1
        Me.eTbx_CmtChr.Text = "#"
        '
        'ePnl_LfCode
        '
        Me.ePnl_LfCode.Controls.Add(Me.eLbl_LfCode)
        Me.ePnl_LfCode.Controls.Add(Me.eCmb_LfCode)
        Me.ePnl_LfCode.Location = New System.Drawing.Point(119, 4)
        Me.ePnl_LfCode.Name = "ePnl_LfCode"
        Me.ePnl_LfCode.Size = New System.Drawing.Size(130, 20)
        Me.ePnl_LfCode.TabIndex = 1
        '
        'eLbl_LfCode
        '
        Me.eLbl_LfCode.AutoSize = True
        Me.eLbl_LfCode.Location = New System.Drawing.Point(0, 4)
        Me.eLbl_LfCode.Name = "eLbl_LfCode"
        Me.eLbl_LfCode.Size = New System.Drawing.Size(56, 12)
        Me.eLbl_LfCode.TabIndex = 0
        Me.eLbl_LfCode.Text = "改行コード"
        '
        'eCmb_LfCode
        '
        Me.eCmb_LfCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.eCmb_LfCode.FormattingEnabled = True
        Me.eCmb_LfCode.Location = New System.Drawing.Point(56, 0)
        Me.eCmb_LfCode.Name = "eCmb_LfCode"
        Me.eCmb_LfCode.Size = New System.Drawing.Size(62, 20)
        Me.eCmb_LfCode.TabIndex = 1
        '
        'eChk_Header
        '
        Me.eChk_Header.AutoSize = True
        Me.eChk_Header.Location = New System.Drawing.Point(5, 30)
        Me.eChk_Header.Name = "eChk_Header"
        Me.eChk_Header.Size = New System.Drawing.Size(127, 16)
        Me.eChk_Header.TabIndex = 3
        Me.eChk_Header.Text = "1行目をヘッダーにする"
        Me.eChk_Header.UseVisualStyleBackColor = True
        '
        'ePnl_Ope
        '
        Me.ePnl_Ope.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ePnl_Ope.Controls.Add(Me.eRdo_Add)
        Me.ePnl_Ope.Controls.Add(Me.eRdo_Open)
        Me.ePnl_Ope.Location = New System.Drawing.Point(10, 265)
        Me.ePnl_Ope.Name = "ePnl_Ope"
        Me.ePnl_Ope.Size = New System.Drawing.Size(266, 16)
        Me.ePnl_Ope.TabIndex = 4
        '
        'eRdo_Add
        '
        Me.eRdo_Add.AutoSize = True
        Me.eRdo_Add.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.eRdo_Add.Location = New System.Drawing.Point(145, 0)
        Me.eRdo_Add.Name = "eRdo_Add"
        Me.eRdo_Add.Size = New System.Drawing.Size(109, 16)
        Me.eRdo_Add.TabIndex = 1
        Me.eRdo_Add.TabStop = True
        Me.eRdo_Add.Text = "現在の表に追加"
        Me.eRdo_Add.UseVisualStyleBackColor = True
        '
        'eRdo_Open
        '
        Me.eRdo_Open.AutoSize = True
        Me.eRdo_Open.Checked = True
        Me.eRdo_Open.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.eRdo_Open.Location = New System.Drawing.Point(0, 0)
        Me.eRdo_Open.Name = "eRdo_Open"
        Me.eRdo_Open.Size = New System.Drawing.Size(142, 16)
        Me.eRdo_Open.TabIndex = 0
        Me.eRdo_Open.TabStop = True
        Me.eRdo_Open.Text = "新しいウィンドウで表示"
        Me.eRdo_Open.UseVisualStyleBackColor = True
        '
        'ePnl_Csv
        '
        Me.ePnl_Csv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ePnl_Csv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ePnl_Csv.Controls.Add(Me.ePnl_LfCode)
        Me.ePnl_Csv.Controls.Add(Me.eChk_Header)
        Me.ePnl_Csv.Controls.Add(Me.ePnl_CmtChr)
        Me.ePnl_Csv.Controls.Add(Me.ePnl_Delimiter)
        Me.ePnl_Csv.Location = New System.Drawing.Point(10, 203)
        Me.ePnl_Csv.Name = "ePnl_Csv"
        Me.ePnl_Csv.Size = New System.Drawing.Size(523, 53)
        Me.ePnl_Csv.TabIndex = 3
        '
        'TEFileForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.eBtn_Cancel
        Me.ClientSize = New System.Drawing.Size(544, 325)
        Me.Controls.Add(Me.ePnl_Csv)
        Me.Controls.Add(Me.ePnl_Ope)
        Me.Controls.Add(Me.ePnl_Disp)
        Me.Controls.Add(Me.eBtn_Cancel)
        Me.Controls.Add(Me.eBtn_OpSv)
        Me.Controls.Add(Me.eBtn_Ref)
        Me.Controls.Add(Me.eCmb_FilePath)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TEFileForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ePnl_Disp.ResumeLayout(False)
        Me.ePnl_Disp.PerformLayout()
        Me.ePnl_Code.ResumeLayout(False)
        Me.ePnl_Code.PerformLayout()
        Me.ePnl_Delimiter.ResumeLayout(False)
        Me.ePnl_Delimiter.PerformLayout()
        Me.ePnl_CmtChr.ResumeLayout(False)
        Me.ePnl_CmtChr.PerformLayout()
        Me.ePnl_LfCode.ResumeLayout(False)
        Me.ePnl_LfCode.PerformLayout()
        Me.ePnl_Ope.ResumeLayout(False)
        Me.ePnl_Ope.PerformLayout()
        Me.ePnl_Csv.ResumeLayout(False)
        Me.ePnl_Csv.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents eCmb_FilePath As System.Windows.Forms.ComboBox
    Friend WithEvents eBtn_Ref As System.Windows.Forms.Button
    Friend WithEvents eBtn_OpSv As System.Windows.Forms.Button
    Friend WithEvents eBtn_Cancel As System.Windows.Forms.Button
    Friend WithEvents eRdo_Utf8 As System.Windows.Forms.RadioButton
    Friend WithEvents eRdo_SJis As System.Windows.Forms.RadioButton
    Friend WithEvents eRdo_EucJp As System.Windows.Forms.RadioButton
    Friend WithEvents ePnl_Disp As System.Windows.Forms.Panel
    Friend WithEvents eChk_Header As System.Windows.Forms.CheckBox
    Friend WithEvents eTbx_Disp As System.Windows.Forms.TextBox
    Friend WithEvents ePnl_Ope As System.Windows.Forms.Panel
    Friend WithEvents eRdo_Open As System.Windows.Forms.RadioButton
    Friend WithEvents eRdo_Add As System.Windows.Forms.RadioButton
    Friend WithEvents eCmb_CodePage As System.Windows.Forms.ComboBox
    Friend WithEvents eRdo_CodePage As System.Windows.Forms.RadioButton
    Friend WithEvents eTbx_CmtChr As System.Windows.Forms.TextBox
    Friend WithEvents eLbl_CmtChr As System.Windows.Forms.Label
    Friend WithEvents eCmb_LfCode As System.Windows.Forms.ComboBox
    Friend WithEvents eLbl_LfCode As System.Windows.Forms.Label
    Friend WithEvents ePnl_LfCode As System.Windows.Forms.Panel
    Friend WithEvents ePnl_CmtChr As System.Windows.Forms.Panel
    Friend WithEvents ePnl_Delimiter As System.Windows.Forms.Panel
    Friend WithEvents eLbl_Delimiter As System.Windows.Forms.Label
    Friend WithEvents eCmb_Delimiter As System.Windows.Forms.ComboBox
    Friend WithEvents ePnl_Code As System.Windows.Forms.Panel
    Friend WithEvents ePnl_Csv As System.Windows.Forms.Panel
End Class
End Namespace
