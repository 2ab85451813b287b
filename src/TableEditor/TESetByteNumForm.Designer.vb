Namespace TableEditor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TESetByteNumForm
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.eTbx_BNum = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.eBtn_Ok = New System.Windows.Forms.Button
        Me.eBtn_Cancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Location = New System.Drawing.Point(8, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(208, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "１行に表示するバイト数を指定してください。"
        '
        'eTbx_BNum
        '
        Me.eTbx_BNum.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.eTbx_BNum.Location = New System.Drawing.Point(65, 35)
        Me.eTbx_BNum.Name = "eTbx_BNum"
        Me.eTbx_BNum.Size = New System.Drawing.Size(61, 23)
        Me.eTbx_BNum.TabIndex = 1
        Me.eTbx_BNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Location = New System.Drawing.Point(131, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "バイト"
        '
        'eBtn_Ok
        '
        Me.eBtn_Ok.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.eBtn_Ok.Location = New System.Drawing.Point(110, 77)
        Me.eBtn_Ok.Name = "eBtn_Ok"
        Me.eBtn_Ok.Size = New System.Drawing.Size(60, 22)
        Me.eBtn_Ok.TabIndex = 3
        Me.eBtn_Ok.Text = "OK"
        Me.eBtn_Ok.UseVisualStyleBackColor = True
        '
        'eBtn_Cancel
        '
        Me.eBtn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.eBtn_Cancel.Location = New System.Drawing.Point(175, 77)
        Me.eBtn_Cancel.Name = "eBtn_Cancel"
        Me.eBtn_Cancel.Size = New System.Drawing.Size(60, 22)
        Me.eBtn_Cancel.TabIndex = 4
        Me.eBtn_Cancel.Text = "キャンセル"
        Me.eBtn_Cancel.UseVisualStyleBackColor = True
        '
        'TESetByteNumForm
        '
        Me.AcceptButton = Me.eBtn_Ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.eBtn_Cancel
        Me.ClientSize = New System.Drawing.Size(244, 108)
        Me.Controls.Add(Me.eBtn_Cancel)
        Me.Controls.Add(Me.eBtn_Ok)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.eTbx_BNum)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TESetByteNumForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "１行のバイト数"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents eTbx_BNum As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents eBtn_Ok As System.Windows.Forms.Button
    Friend WithEvents eBtn_Cancel As System.Windows.Forms.Button
End Class
End Namespace
