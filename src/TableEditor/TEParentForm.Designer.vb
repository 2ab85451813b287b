Namespace TableEditor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TEParentForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TEParentForm))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.eTsMi_File = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_File_Open = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_File_Open_Xml = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_File_Open_Csv = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.eTsMi_File_Quit = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_Con = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_Con_Set = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_Ope = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_Disp = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_Win = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_Win_Cas = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_Win_Ver = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_Win_Hor = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.eTsMi_Win_Min = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_Win_Arr = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.eTsMi_Help = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_Help_Ver = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.eTspBtn_Con_Set = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.eTspBtn_Win_Cas = New System.Windows.Forms.ToolStripButton
        Me.eTspBtn_Win_Ver = New System.Windows.Forms.ToolStripButton
        Me.eTspBtn_Win_Hor = New System.Windows.Forms.ToolStripButton
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.eRtb_Popup = New System.Windows.Forms.RichTextBox
        Me.ePnl_Popup = New System.Windows.Forms.Panel
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ePnl_Popup.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTsMi_File, Me.eTsMi_Con, Me.eTsMi_Ope, Me.eTsMi_Disp, Me.eTsMi_Win, Me.eTsMi_Help})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(539, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'eTsMi_File
        '
        Me.eTsMi_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTsMi_File_Open, Me.ToolStripSeparator2, Me.eTsMi_File_Quit})
        Me.eTsMi_File.Name = "eTsMi_File"
        Me.eTsMi_File.Size = New System.Drawing.Size(66, 20)
        Me.eTsMi_File.Text = "ファイル(&F)"
        '
        'eTsMi_File_Open
        '
        Me.eTsMi_File_Open.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTsMi_File_Open_Xml, Me.eTsMi_File_Open_Csv})
        Me.eTsMi_File_Open.Name = "eTsMi_File_Open"
        Me.eTsMi_File_Open.Size = New System.Drawing.Size(152, 22)
        Me.eTsMi_File_Open.Text = "開く(&O)"
        '
        'eTsMi_File_Open_Xml
        '
        Me.eTsMi_File_Open_Xml.Name = "eTsMi_File_Open_Xml"
        Me.eTsMi_File_Open_Xml.Size = New System.Drawing.Size(152, 22)
        Me.eTsMi_File_Open_Xml.Text = "XML(&X)..."
        '
        'eTsMi_File_Open_Csv
        '
        Me.eTsMi_File_Open_Csv.Name = "eTsMi_File_Open_Csv"
        Me.eTsMi_File_Open_Csv.Size = New System.Drawing.Size(152, 22)
        Me.eTsMi_File_Open_Csv.Text = "CSV(&C)..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(149, 6)
        '
        'eTsMi_File_Quit
        '
        Me.eTsMi_File_Quit.Name = "eTsMi_File_Quit"
        Me.eTsMi_File_Quit.Size = New System.Drawing.Size(152, 22)
        Me.eTsMi_File_Quit.Text = "終了(&X)"
        '
        'eTsMi_Con
        '
        Me.eTsMi_Con.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTsMi_Con_Set})
        Me.eTsMi_Con.Name = "eTsMi_Con"
        Me.eTsMi_Con.Size = New System.Drawing.Size(57, 20)
        Me.eTsMi_Con.Text = "接続(&C)"
        '
        'eTsMi_Con_Set
        '
        Me.eTsMi_Con_Set.Name = "eTsMi_Con_Set"
        Me.eTsMi_Con_Set.Size = New System.Drawing.Size(152, 22)
        Me.eTsMi_Con_Set.Text = "設定(&S)..."
        '
        'eTsMi_Ope
        '
        Me.eTsMi_Ope.Name = "eTsMi_Ope"
        Me.eTsMi_Ope.Size = New System.Drawing.Size(57, 20)
        Me.eTsMi_Ope.Text = "操作(&O)"
        '
        'eTsMi_Disp
        '
        Me.eTsMi_Disp.Name = "eTsMi_Disp"
        Me.eTsMi_Disp.Size = New System.Drawing.Size(57, 20)
        Me.eTsMi_Disp.Text = "表示(&D)"
        '
        'eTsMi_Win
        '
        Me.eTsMi_Win.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTsMi_Win_Cas, Me.eTsMi_Win_Ver, Me.eTsMi_Win_Hor, Me.ToolStripMenuItem1, Me.eTsMi_Win_Min, Me.eTsMi_Win_Arr, Me.ToolStripMenuItem2})
        Me.eTsMi_Win.Name = "eTsMi_Win"
        Me.eTsMi_Win.Size = New System.Drawing.Size(77, 20)
        Me.eTsMi_Win.Text = "ウィンドウ(&W)"
        '
        'eTsMi_Win_Cas
        '
        Me.eTsMi_Win_Cas.Name = "eTsMi_Win_Cas"
        Me.eTsMi_Win_Cas.Size = New System.Drawing.Size(152, 22)
        Me.eTsMi_Win_Cas.Tag = ""
        Me.eTsMi_Win_Cas.Text = "重ねる(&C)"
        '
        'eTsMi_Win_Ver
        '
        Me.eTsMi_Win_Ver.Name = "eTsMi_Win_Ver"
        Me.eTsMi_Win_Ver.Size = New System.Drawing.Size(152, 22)
        Me.eTsMi_Win_Ver.Text = "縦に並べる(&V)"
        '
        'eTsMi_Win_Hor
        '
        Me.eTsMi_Win_Hor.Name = "eTsMi_Win_Hor"
        Me.eTsMi_Win_Hor.Size = New System.Drawing.Size(152, 22)
        Me.eTsMi_Win_Hor.Text = "横に並べる(&H)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(149, 6)
        '
        'eTsMi_Win_Min
        '
        Me.eTsMi_Win_Min.Name = "eTsMi_Win_Min"
        Me.eTsMi_Win_Min.Size = New System.Drawing.Size(152, 22)
        Me.eTsMi_Win_Min.Text = "すべて最小化(&M)"
        '
        'eTsMi_Win_Arr
        '
        Me.eTsMi_Win_Arr.Name = "eTsMi_Win_Arr"
        Me.eTsMi_Win_Arr.Size = New System.Drawing.Size(152, 22)
        Me.eTsMi_Win_Arr.Text = "アイコンの整列(&I)"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(149, 6)
        '
        'eTsMi_Help
        '
        Me.eTsMi_Help.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTsMi_Help_Ver})
        Me.eTsMi_Help.Name = "eTsMi_Help"
        Me.eTsMi_Help.Size = New System.Drawing.Size(62, 20)
        Me.eTsMi_Help.Text = "ヘルプ(&H)"
        '
        'eTsMi_Help_Ver
        '
        Me.eTsMi_Help_Ver.Name = "eTsMi_Help_Ver"
        Me.eTsMi_Help_Ver.Size = New System.Drawing.Size(161, 22)
        Me.eTsMi_Help_Ver.Text = "バージョン情報(&A)..."
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTspBtn_Con_Set, Me.ToolStripSeparator1, Me.eTspBtn_Win_Cas, Me.eTspBtn_Win_Ver, Me.eTspBtn_Win_Hor})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(539, 23)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'eTspBtn_Con_Set
        '
        Me.eTspBtn_Con_Set.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.eTspBtn_Con_Set.Image = My.Resources.Resources.ConSet
        Me.eTspBtn_Con_Set.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.eTspBtn_Con_Set.Name = "eTspBtn_Con_Set"
        Me.eTspBtn_Con_Set.Size = New System.Drawing.Size(23, 20)
        Me.eTspBtn_Con_Set.ToolTipText = "データベースに接続"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'eTspBtn_Win_Cas
        '
        Me.eTspBtn_Win_Cas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.eTspBtn_Win_Cas.Image = My.Resources.Resources.WinCas
        Me.eTspBtn_Win_Cas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.eTspBtn_Win_Cas.Name = "eTspBtn_Win_Cas"
        Me.eTspBtn_Win_Cas.Size = New System.Drawing.Size(23, 20)
        Me.eTspBtn_Win_Cas.ToolTipText = "重ねる"
        '
        'eTspBtn_Win_Ver
        '
        Me.eTspBtn_Win_Ver.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.eTspBtn_Win_Ver.Image = My.Resources.Resources.WinVer
        Me.eTspBtn_Win_Ver.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.eTspBtn_Win_Ver.Name = "eTspBtn_Win_Ver"
        Me.eTspBtn_Win_Ver.Size = New System.Drawing.Size(23, 20)
        Me.eTspBtn_Win_Ver.ToolTipText = "縦に並べる"
        '
        'eTspBtn_Win_Hor
        '
        Me.eTspBtn_Win_Hor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.eTspBtn_Win_Hor.Image = My.Resources.Resources.WinHor
        Me.eTspBtn_Win_Hor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.eTspBtn_Win_Hor.Name = "eTspBtn_Win_Hor"
        Me.eTspBtn_Win_Hor.Size = New System.Drawing.Size(23, 20)
        Me.eTspBtn_Win_Hor.ToolTipText = "横に並べる"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 332)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(539, 20)
        Me.StatusStrip1.TabIndex = 2
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Margin = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 13)
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eRtb_Popup
        '
        Me.eRtb_Popup.BackColor = System.Drawing.SystemColors.Info
        Me.eRtb_Popup.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.eRtb_Popup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.eRtb_Popup.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.eRtb_Popup.Location = New System.Drawing.Point(0, 0)
        Me.eRtb_Popup.Name = "eRtb_Popup"
        Me.eRtb_Popup.ReadOnly = True
        Me.eRtb_Popup.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.eRtb_Popup.Size = New System.Drawing.Size(68, 51)
        Me.eRtb_Popup.TabIndex = 5
        Me.eRtb_Popup.Text = ""
        Me.eRtb_Popup.WordWrap = False
        '
        'ePnl_Popup
        '
        Me.ePnl_Popup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ePnl_Popup.Controls.Add(Me.eRtb_Popup)
        Me.ePnl_Popup.Location = New System.Drawing.Point(410, 0)
        Me.ePnl_Popup.Name = "ePnl_Popup"
        Me.ePnl_Popup.Size = New System.Drawing.Size(70, 53)
        Me.ePnl_Popup.TabIndex = 7
        Me.ePnl_Popup.Visible = False
        '
        'TEParentForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(539, 352)
        Me.Controls.Add(Me.ePnl_Popup)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "TEParentForm"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ePnl_Popup.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents eTspBtn_Con_Set As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents eTspBtn_Win_Cas As System.Windows.Forms.ToolStripButton
    Friend WithEvents eTspBtn_Win_Ver As System.Windows.Forms.ToolStripButton
    Friend WithEvents eTspBtn_Win_Hor As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents eTsMi_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_File_Quit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Con As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Con_Set As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Win As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Win_Cas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Win_Ver As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Win_Hor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents eTsMi_Win_Min As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Win_Arr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Ope As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Disp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eRtb_Popup As System.Windows.Forms.RichTextBox
    Friend WithEvents ePnl_Popup As System.Windows.Forms.Panel
    Friend WithEvents eTsMi_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Help_Ver As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_File_Open As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents eTsMi_File_Open_Xml As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_File_Open_Csv As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
