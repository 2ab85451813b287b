Imports System.ComponentModel

Namespace TableEditor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TEDumpForm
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
        Me.eRtb_Conts = New System.Windows.Forms.RichTextBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.eTsMi_Disp = New System.Windows.Forms.ToolStripMenuItem()
        Me.eTsMi_Disp_Nota = New System.Windows.Forms.ToolStripMenuItem()
        Me.eTsMi_Disp_Nota_Hex = New System.Windows.Forms.ToolStripMenuItem()
        Me.eTsMi_Disp_Nota_Dec = New System.Windows.Forms.ToolStripMenuItem()
        Me.eTsMi_Disp_Nota_Bin = New System.Windows.Forms.ToolStripMenuItem()
        Me.eTsMi_Disp_Str = New System.Windows.Forms.ToolStripMenuItem()
        Me.eTsMi_Disp_Str_None = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.eTsMi_Disp_Str_SJis = New System.Windows.Forms.ToolStripMenuItem()
        Me.eTsMi_Disp_Str_Utf8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.eTsMi_Disp_Str_EucJp = New System.Windows.Forms.ToolStripMenuItem()
        Me.eTsMi_Disp_Clr = New System.Windows.Forms.ToolStripMenuItem()
        Me.eTsMi_Disp_BNum = New System.Windows.Forms.ToolStripMenuItem()
        Me.eTbx_Page = New System.Windows.Forms.TextBox()
        Me.eLbl_Pages = New System.Windows.Forms.Label()
        Me.eVsb_Page = New System.Windows.Forms.VScrollBar()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'eRtb_Conts
        '
        Me.eRtb_Conts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.eRtb_Conts.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.eRtb_Conts.HideSelection = False
        Me.eRtb_Conts.Location = New System.Drawing.Point(0, 24)
        Me.eRtb_Conts.Name = "eRtb_Conts"
        Me.eRtb_Conts.ReadOnly = True
        Me.eRtb_Conts.Size = New System.Drawing.Size(596, 341)
        Me.eRtb_Conts.TabIndex = 1
        Me.eRtb_Conts.Text = ""
        Me.eRtb_Conts.WordWrap = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTsMi_Disp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(612, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'eTsMi_Disp
        '
        Me.eTsMi_Disp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTsMi_Disp_Nota, Me.eTsMi_Disp_Str, Me.eTsMi_Disp_Clr, Me.eTsMi_Disp_BNum})
        Me.eTsMi_Disp.Name = "eTsMi_Disp"
        Me.eTsMi_Disp.Size = New System.Drawing.Size(57, 20)
        Me.eTsMi_Disp.Text = "表示(&V)"
        '
        'eTsMi_Disp_Nota
        '
        Me.eTsMi_Disp_Nota.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTsMi_Disp_Nota_Hex, Me.eTsMi_Disp_Nota_Dec, Me.eTsMi_Disp_Nota_Bin})
        Me.eTsMi_Disp_Nota.Name = "eTsMi_Disp_Nota"
        Me.eTsMi_Disp_Nota.Size = New System.Drawing.Size(161, 22)
        Me.eTsMi_Disp_Nota.Text = "表記法(&N)"
        '
        'eTsMi_Disp_Nota_Hex
        '
        Me.eTsMi_Disp_Nota_Hex.Checked = True
        Me.eTsMi_Disp_Nota_Hex.CheckOnClick = True
        Me.eTsMi_Disp_Nota_Hex.CheckState = System.Windows.Forms.CheckState.Checked
        Me.eTsMi_Disp_Nota_Hex.Name = "eTsMi_Disp_Nota_Hex"
        Me.eTsMi_Disp_Nota_Hex.Size = New System.Drawing.Size(122, 22)
        Me.eTsMi_Disp_Nota_Hex.Text = "16進数(&H)"
        '
        'eTsMi_Disp_Nota_Dec
        '
        Me.eTsMi_Disp_Nota_Dec.CheckOnClick = True
        Me.eTsMi_Disp_Nota_Dec.Name = "eTsMi_Disp_Nota_Dec"
        Me.eTsMi_Disp_Nota_Dec.Size = New System.Drawing.Size(122, 22)
        Me.eTsMi_Disp_Nota_Dec.Text = "10進数(&D)"
        '
        'eTsMi_Disp_Nota_Bin
        '
        Me.eTsMi_Disp_Nota_Bin.CheckOnClick = True
        Me.eTsMi_Disp_Nota_Bin.Name = "eTsMi_Disp_Nota_Bin"
        Me.eTsMi_Disp_Nota_Bin.Size = New System.Drawing.Size(122, 22)
        Me.eTsMi_Disp_Nota_Bin.Text = "2進数(&B)"
        '
        'eTsMi_Disp_Str
        '
        Me.eTsMi_Disp_Str.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTsMi_Disp_Str_None, Me.ToolStripMenuItem3, Me.eTsMi_Disp_Str_SJis, Me.eTsMi_Disp_Str_Utf8, Me.eTsMi_Disp_Str_EucJp})
        Me.eTsMi_Disp_Str.Name = "eTsMi_Disp_Str"
        Me.eTsMi_Disp_Str.Size = New System.Drawing.Size(161, 22)
        Me.eTsMi_Disp_Str.Text = "文字列表示(&S)"
        '
        'eTsMi_Disp_Str_None
        '
        Me.eTsMi_Disp_Str_None.Checked = True
        Me.eTsMi_Disp_Str_None.CheckOnClick = True
        Me.eTsMi_Disp_Str_None.CheckState = System.Windows.Forms.CheckState.Checked
        Me.eTsMi_Disp_Str_None.Name = "eTsMi_Disp_Str_None"
        Me.eTsMi_Disp_Str_None.Size = New System.Drawing.Size(130, 22)
        Me.eTsMi_Disp_Str_None.Text = "なし(&N)"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(127, 6)
        '
        'eTsMi_Disp_Str_SJis
        '
        Me.eTsMi_Disp_Str_SJis.CheckOnClick = True
        Me.eTsMi_Disp_Str_SJis.Name = "eTsMi_Disp_Str_SJis"
        Me.eTsMi_Disp_Str_SJis.Size = New System.Drawing.Size(130, 22)
        Me.eTsMi_Disp_Str_SJis.Text = "Shift_JIS(&S)"
        '
        'eTsMi_Disp_Str_Utf8
        '
        Me.eTsMi_Disp_Str_Utf8.CheckOnClick = True
        Me.eTsMi_Disp_Str_Utf8.Name = "eTsMi_Disp_Str_Utf8"
        Me.eTsMi_Disp_Str_Utf8.Size = New System.Drawing.Size(130, 22)
        Me.eTsMi_Disp_Str_Utf8.Text = "UTF-8(&U)"
        '
        'eTsMi_Disp_Str_EucJp
        '
        Me.eTsMi_Disp_Str_EucJp.CheckOnClick = True
        Me.eTsMi_Disp_Str_EucJp.Name = "eTsMi_Disp_Str_EucJp"
        Me.eTsMi_Disp_Str_EucJp.Size = New System.Drawing.Size(130, 22)
        Me.eTsMi_Disp_Str_EucJp.Text = "EUC-JP(&E)"
        '
        'eTsMi_Disp_Clr
        '
        Me.eTsMi_Disp_Clr.CheckOnClick = True
        Me.eTsMi_Disp_Clr.Enabled = False
        Me.eTsMi_Disp_Clr.Name = "eTsMi_Disp_Clr"
        Me.eTsMi_Disp_Clr.Size = New System.Drawing.Size(161, 22)
        Me.eTsMi_Disp_Clr.Text = "色分けする(&C)"
        '
        'eTsMi_Disp_BNum
        '
        Me.eTsMi_Disp_BNum.Name = "eTsMi_Disp_BNum"
        Me.eTsMi_Disp_BNum.Size = New System.Drawing.Size(161, 22)
        Me.eTsMi_Disp_BNum.Text = "１行のバイト数(&B)..."
        '
        'eTbx_Page
        '
        Me.eTbx_Page.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.eTbx_Page.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.eTbx_Page.Location = New System.Drawing.Point(434, 369)
        Me.eTbx_Page.Name = "eTbx_Page"
        Me.eTbx_Page.Size = New System.Drawing.Size(87, 23)
        Me.eTbx_Page.TabIndex = 3
        Me.eTbx_Page.Text = "1"
        Me.eTbx_Page.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'eLbl_Pages
        '
        Me.eLbl_Pages.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.eLbl_Pages.AutoSize = True
        Me.eLbl_Pages.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.eLbl_Pages.Location = New System.Drawing.Point(520, 372)
        Me.eLbl_Pages.Name = "eLbl_Pages"
        Me.eLbl_Pages.Size = New System.Drawing.Size(24, 16)
        Me.eLbl_Pages.TabIndex = 4
        Me.eLbl_Pages.Text = "/1"
        '
        'eVsb_Page
        '
        Me.eVsb_Page.Dock = System.Windows.Forms.DockStyle.Right
        Me.eVsb_Page.LargeChange = 1
        Me.eVsb_Page.Location = New System.Drawing.Point(596, 24)
        Me.eVsb_Page.Name = "eVsb_Page"
        Me.eVsb_Page.Size = New System.Drawing.Size(16, 341)
        Me.eVsb_Page.TabIndex = 3
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 365)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(612, 28)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("MS UI Gothic", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(17, 23)
        Me.ToolStripStatusLabel1.Text = " "
        '
        'TEDumpForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(612, 393)
        Me.Controls.Add(Me.eTbx_Page)
        Me.Controls.Add(Me.eLbl_Pages)
        Me.Controls.Add(Me.eRtb_Conts)
        Me.Controls.Add(Me.eVsb_Page)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "TEDumpForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents eRtb_Conts As System.Windows.Forms.RichTextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents eTsMi_Disp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Disp_Nota As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Disp_Nota_Bin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Disp_Nota_Dec As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Disp_Nota_Hex As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Disp_Str As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Disp_Str_None As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents eTsMi_Disp_Str_Utf8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Disp_Str_SJis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Disp_Str_EucJp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Disp_Clr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Disp_BNum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTbx_Page As System.Windows.Forms.TextBox
    Friend WithEvents eLbl_Pages As System.Windows.Forms.Label
    Friend WithEvents eVsb_Page As System.Windows.Forms.VScrollBar
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
End Class
End Namespace
