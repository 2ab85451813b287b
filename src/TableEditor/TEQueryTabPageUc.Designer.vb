Namespace TableEditor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TEQueryTabPageUc
    Inherits System.Windows.Forms.UserControl

    'ユーザーコントロールがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.eTsMi_File = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_File_Save = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_File_Save_Xml = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_File_Save_Csv = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.eTsMi_Ope = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.eTsMi_Ope_TblUd = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_Ope_Binary = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_Ope_Binary_Store = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_Ope_Binary_Extract = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_Disp = New System.Windows.Forms.ToolStripMenuItem
        Me.eTsMi_Disp_New = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.eTsMi_Disp_ColInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.eTspBtn_Ope_TblUd = New System.Windows.Forms.ToolStripButton
        Me.eTspBtn_Disp_New = New System.Windows.Forms.ToolStripButton
        Me.eTspBtn_Disp_ColInfo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.eCms_ColHeader = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.eTspMi_ColHeader_ColName_Copy = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.eTspMi_ColHeader_Col_Frozen = New System.Windows.Forms.ToolStripMenuItem
        Me.eCms_BinaryCell = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.eTspMi_BinaryCell_Binary_Store = New System.Windows.Forms.ToolStripMenuItem
        Me.eTspMi_BinaryCell_Binary_Extract = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.eTspMi_BinaryCell_Binary_Dump = New System.Windows.Forms.ToolStripMenuItem
        Me.eTspMi_BinaryCell_Binary_Play = New System.Windows.Forms.ToolStripMenuItem
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.eDgvTbx_No = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.eDgvTbx_Disp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.eDgvTbx_ColName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.eDgvTbx_DataType = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.eDgvTbx_NotNull = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.eDgvTbx_Unique = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.eCms_ColList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.eTspMi_ColList_ColName_Copy = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.eTspMi_ColList_Return_Init = New System.Windows.Forms.ToolStripMenuItem
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.eCms_Tab = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.eTspMi_Tab_TableName_Copy = New System.Windows.Forms.ToolStripMenuItem
        Me.eTspMi_Tab_TableAttr_Copy = New System.Windows.Forms.ToolStripMenuItem
        Me.eCms_RowHeader = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.eTspMi_RowHeader_Row_Frozen = New System.Windows.Forms.ToolStripMenuItem
        Me.DataGridView1 = New Bradanex.TableEditor.TEDataGridView
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.eCms_ColHeader.SuspendLayout()
        Me.eCms_BinaryCell.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.eCms_ColList.SuspendLayout()
        Me.eCms_Tab.SuspendLayout()
        Me.eCms_RowHeader.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 257)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(519, 20)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 5
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Margin = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(504, 13)
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTsMi_File, Me.eTsMi_Ope, Me.eTsMi_Disp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(519, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'eTsMi_File
        '
        Me.eTsMi_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTsMi_File_Save, Me.ToolStripMenuItem2})
        Me.eTsMi_File.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.eTsMi_File.Name = "eTsMi_File"
        Me.eTsMi_File.Size = New System.Drawing.Size(66, 20)
        Me.eTsMi_File.Text = "ファイル(&F)"
        '
        'eTsMi_File_Save
        '
        Me.eTsMi_File_Save.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTsMi_File_Save_Xml, Me.eTsMi_File_Save_Csv})
        Me.eTsMi_File_Save.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.eTsMi_File_Save.MergeIndex = 2
        Me.eTsMi_File_Save.Name = "eTsMi_File_Save"
        Me.eTsMi_File_Save.Size = New System.Drawing.Size(109, 22)
        Me.eTsMi_File_Save.Text = "保存(&S)"
        '
        'eTsMi_File_Save_Xml
        '
        Me.eTsMi_File_Save_Xml.Name = "eTsMi_File_Save_Xml"
        Me.eTsMi_File_Save_Xml.Size = New System.Drawing.Size(115, 22)
        Me.eTsMi_File_Save_Xml.Text = "XML(&X)..."
        '
        'eTsMi_File_Save_Csv
        '
        Me.eTsMi_File_Save_Csv.Name = "eTsMi_File_Save_Csv"
        Me.eTsMi_File_Save_Csv.Size = New System.Drawing.Size(115, 22)
        Me.eTsMi_File_Save_Csv.Text = "CSV(&C)..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripMenuItem2.MergeIndex = 3
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(106, 6)
        '
        'eTsMi_Ope
        '
        Me.eTsMi_Ope.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.eTsMi_Ope_TblUd, Me.eTsMi_Ope_Binary})
        Me.eTsMi_Ope.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.eTsMi_Ope.Name = "eTsMi_Ope"
        Me.eTsMi_Ope.Size = New System.Drawing.Size(57, 20)
        Me.eTsMi_Ope.Text = "操作(&O)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(147, 6)
        '
        'eTsMi_Ope_TblUd
        '
        Me.eTsMi_Ope_TblUd.Name = "eTsMi_Ope_TblUd"
        Me.eTsMi_Ope_TblUd.Size = New System.Drawing.Size(150, 22)
        Me.eTsMi_Ope_TblUd.Text = "表で更新(&U)"
        '
        'eTsMi_Ope_Binary
        '
        Me.eTsMi_Ope_Binary.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTsMi_Ope_Binary_Store, Me.eTsMi_Ope_Binary_Extract})
        Me.eTsMi_Ope_Binary.Name = "eTsMi_Ope_Binary"
        Me.eTsMi_Ope_Binary.Size = New System.Drawing.Size(150, 22)
        Me.eTsMi_Ope_Binary.Text = "バイナリデータ(&B)"
        Me.eTsMi_Ope_Binary.Visible = False
        '
        'eTsMi_Ope_Binary_Store
        '
        Me.eTsMi_Ope_Binary_Store.Name = "eTsMi_Ope_Binary_Store"
        Me.eTsMi_Ope_Binary_Store.Size = New System.Drawing.Size(109, 22)
        Me.eTsMi_Ope_Binary_Store.Text = "格納(&S)"
        '
        'eTsMi_Ope_Binary_Extract
        '
        Me.eTsMi_Ope_Binary_Extract.Name = "eTsMi_Ope_Binary_Extract"
        Me.eTsMi_Ope_Binary_Extract.Size = New System.Drawing.Size(109, 22)
        Me.eTsMi_Ope_Binary_Extract.Text = "抽出(&E)"
        '
        'eTsMi_Disp
        '
        Me.eTsMi_Disp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTsMi_Disp_New, Me.ToolStripMenuItem4, Me.eTsMi_Disp_ColInfo})
        Me.eTsMi_Disp.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.eTsMi_Disp.Name = "eTsMi_Disp"
        Me.eTsMi_Disp.Size = New System.Drawing.Size(57, 20)
        Me.eTsMi_Disp.Text = "表示(&D)"
        '
        'eTsMi_Disp_New
        '
        Me.eTsMi_Disp_New.Name = "eTsMi_Disp_New"
        Me.eTsMi_Disp_New.Size = New System.Drawing.Size(190, 22)
        Me.eTsMi_Disp_New.Text = "最新の情報で再表示(&N)"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(187, 6)
        '
        'eTsMi_Disp_ColInfo
        '
        Me.eTsMi_Disp_ColInfo.Checked = True
        Me.eTsMi_Disp_ColInfo.CheckOnClick = True
        Me.eTsMi_Disp_ColInfo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.eTsMi_Disp_ColInfo.Name = "eTsMi_Disp_ColInfo"
        Me.eTsMi_Disp_ColInfo.Size = New System.Drawing.Size(190, 22)
        Me.eTsMi_Disp_ColInfo.Text = "列情報を表示(&C)"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTspBtn_Ope_TblUd, Me.eTspBtn_Disp_New, Me.eTspBtn_Disp_ColInfo, Me.ToolStripSeparator1})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(519, 23)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'eTspBtn_Ope_TblUd
        '
        Me.eTspBtn_Ope_TblUd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.eTspBtn_Ope_TblUd.Image = My.Resources.Resources.TblUd
        Me.eTspBtn_Ope_TblUd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.eTspBtn_Ope_TblUd.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.eTspBtn_Ope_TblUd.MergeIndex = 9
        Me.eTspBtn_Ope_TblUd.Name = "eTspBtn_Ope_TblUd"
        Me.eTspBtn_Ope_TblUd.Size = New System.Drawing.Size(23, 20)
        Me.eTspBtn_Ope_TblUd.ToolTipText = "表で更新"
        '
        'eTspBtn_Disp_New
        '
        Me.eTspBtn_Disp_New.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.eTspBtn_Disp_New.Image = My.Resources.Resources.DispNew
        Me.eTspBtn_Disp_New.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.eTspBtn_Disp_New.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.eTspBtn_Disp_New.MergeIndex = 10
        Me.eTspBtn_Disp_New.Name = "eTspBtn_Disp_New"
        Me.eTspBtn_Disp_New.Size = New System.Drawing.Size(23, 20)
        Me.eTspBtn_Disp_New.ToolTipText = "最新の情報で再表示"
        '
        'eTspBtn_Disp_ColInfo
        '
        Me.eTspBtn_Disp_ColInfo.Checked = True
        Me.eTspBtn_Disp_ColInfo.CheckOnClick = True
        Me.eTspBtn_Disp_ColInfo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.eTspBtn_Disp_ColInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.eTspBtn_Disp_ColInfo.Image = My.Resources.Resources.ColList
        Me.eTspBtn_Disp_ColInfo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.eTspBtn_Disp_ColInfo.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.eTspBtn_Disp_ColInfo.MergeIndex = 11
        Me.eTspBtn_Disp_ColInfo.Name = "eTspBtn_Disp_ColInfo"
        Me.eTspBtn_Disp_ColInfo.Size = New System.Drawing.Size(23, 20)
        Me.eTspBtn_Disp_ColInfo.Text = "ToolStripButton1"
        Me.eTspBtn_Disp_ColInfo.ToolTipText = "列情報を表示"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator1.MergeIndex = 12
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'eCms_ColHeader
        '
        Me.eCms_ColHeader.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTspMi_ColHeader_ColName_Copy, Me.ToolStripSeparator2, Me.eTspMi_ColHeader_Col_Frozen})
        Me.eCms_ColHeader.Name = "eCms_ColHeader"
        Me.eCms_ColHeader.Size = New System.Drawing.Size(147, 54)
        '
        'eTspMi_ColHeader_ColName_Copy
        '
        Me.eTspMi_ColHeader_ColName_Copy.Name = "eTspMi_ColHeader_ColName_Copy"
        Me.eTspMi_ColHeader_ColName_Copy.Size = New System.Drawing.Size(146, 22)
        Me.eTspMi_ColHeader_ColName_Copy.Text = "列名をコピー(&C)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(143, 6)
        '
        'eTspMi_ColHeader_Col_Frozen
        '
        Me.eTspMi_ColHeader_Col_Frozen.CheckOnClick = True
        Me.eTspMi_ColHeader_Col_Frozen.Name = "eTspMi_ColHeader_Col_Frozen"
        Me.eTspMi_ColHeader_Col_Frozen.Size = New System.Drawing.Size(146, 22)
        Me.eTspMi_ColHeader_Col_Frozen.Text = "列を固定(&F)"
        '
        'eCms_BinaryCell
        '
        Me.eCms_BinaryCell.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTspMi_BinaryCell_Binary_Store, Me.eTspMi_BinaryCell_Binary_Extract, Me.ToolStripMenuItem3, Me.eTspMi_BinaryCell_Binary_Dump, Me.eTspMi_BinaryCell_Binary_Play})
        Me.eCms_BinaryCell.Name = "eCms_ImageCell"
        Me.eCms_BinaryCell.Size = New System.Drawing.Size(114, 98)
        '
        'eTspMi_BinaryCell_Binary_Store
        '
        Me.eTspMi_BinaryCell_Binary_Store.Name = "eTspMi_BinaryCell_Binary_Store"
        Me.eTspMi_BinaryCell_Binary_Store.Size = New System.Drawing.Size(113, 22)
        Me.eTspMi_BinaryCell_Binary_Store.Text = "格納(&S)"
        '
        'eTspMi_BinaryCell_Binary_Extract
        '
        Me.eTspMi_BinaryCell_Binary_Extract.Name = "eTspMi_BinaryCell_Binary_Extract"
        Me.eTspMi_BinaryCell_Binary_Extract.Size = New System.Drawing.Size(113, 22)
        Me.eTspMi_BinaryCell_Binary_Extract.Text = "抽出(&E)"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(110, 6)
        '
        'eTspMi_BinaryCell_Binary_Dump
        '
        Me.eTspMi_BinaryCell_Binary_Dump.Name = "eTspMi_BinaryCell_Binary_Dump"
        Me.eTspMi_BinaryCell_Binary_Dump.Size = New System.Drawing.Size(113, 22)
        Me.eTspMi_BinaryCell_Binary_Dump.Text = "ダンプ(&D)"
        '
        'eTspMi_BinaryCell_Binary_Play
        '
        Me.eTspMi_BinaryCell_Binary_Play.Name = "eTspMi_BinaryCell_Binary_Play"
        Me.eTspMi_BinaryCell_Binary_Play.Size = New System.Drawing.Size(113, 22)
        Me.eTspMi_BinaryCell_Binary_Play.Text = "再生(&P)"
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToResizeRows = False
        Me.DataGridView2.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.eDgvTbx_No, Me.eDgvTbx_Disp, Me.eDgvTbx_ColName, Me.eDgvTbx_DataType, Me.eDgvTbx_NotNull, Me.eDgvTbx_Unique})
        Me.DataGridView2.ContextMenuStrip = Me.eCms_ColList
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Right
        Me.DataGridView2.Location = New System.Drawing.Point(326, 47)
        Me.DataGridView2.MultiSelect = False
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.RowTemplate.Height = 21
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView2.Size = New System.Drawing.Size(193, 210)
        Me.DataGridView2.TabIndex = 4
        Me.DataGridView2.Tag = ""
        '
        'eDgvTbx_No
        '
        Me.eDgvTbx_No.HeaderText = "No"
        Me.eDgvTbx_No.Name = "eDgvTbx_No"
        Me.eDgvTbx_No.ReadOnly = True
        Me.eDgvTbx_No.Visible = False
        '
        'eDgvTbx_Disp
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.eDgvTbx_Disp.DefaultCellStyle = DataGridViewCellStyle1
        Me.eDgvTbx_Disp.HeaderText = "☆"
        Me.eDgvTbx_Disp.Name = "eDgvTbx_Disp"
        Me.eDgvTbx_Disp.ReadOnly = True
        Me.eDgvTbx_Disp.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.eDgvTbx_Disp.Width = 18
        '
        'eDgvTbx_ColName
        '
        Me.eDgvTbx_ColName.HeaderText = "列名"
        Me.eDgvTbx_ColName.Name = "eDgvTbx_ColName"
        Me.eDgvTbx_ColName.ReadOnly = True
        Me.eDgvTbx_ColName.Width = 80
        '
        'eDgvTbx_DataType
        '
        Me.eDgvTbx_DataType.HeaderText = "型"
        Me.eDgvTbx_DataType.Name = "eDgvTbx_DataType"
        Me.eDgvTbx_DataType.ReadOnly = True
        Me.eDgvTbx_DataType.Width = 62
        '
        'eDgvTbx_NotNull
        '
        Me.eDgvTbx_NotNull.HeaderText = "N"
        Me.eDgvTbx_NotNull.Name = "eDgvTbx_NotNull"
        Me.eDgvTbx_NotNull.ReadOnly = True
        Me.eDgvTbx_NotNull.Width = 15
        '
        'eDgvTbx_Unique
        '
        Me.eDgvTbx_Unique.HeaderText = "U"
        Me.eDgvTbx_Unique.Name = "eDgvTbx_Unique"
        Me.eDgvTbx_Unique.ReadOnly = True
        Me.eDgvTbx_Unique.Width = 15
        '
        'eCms_ColList
        '
        Me.eCms_ColList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTspMi_ColList_ColName_Copy, Me.ToolStripMenuItem5, Me.eTspMi_ColList_Return_Init})
        Me.eCms_ColList.Name = "eCms_ColList"
        Me.eCms_ColList.Size = New System.Drawing.Size(161, 54)
        '
        'eTspMi_ColList_ColName_Copy
        '
        Me.eTspMi_ColList_ColName_Copy.Name = "eTspMi_ColList_ColName_Copy"
        Me.eTspMi_ColList_ColName_Copy.Size = New System.Drawing.Size(160, 22)
        Me.eTspMi_ColList_ColName_Copy.Text = "列名をコピー(&C)"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(157, 6)
        '
        'eTspMi_ColList_Return_Init
        '
        Me.eTspMi_ColList_Return_Init.Name = "eTspMi_ColList_Return_Init"
        Me.eTspMi_ColList_Return_Init.Size = New System.Drawing.Size(160, 22)
        Me.eTspMi_ColList_Return_Init.Text = "初期状態に戻す(&I)"
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter1.Location = New System.Drawing.Point(323, 47)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 210)
        Me.Splitter1.TabIndex = 3
        Me.Splitter1.TabStop = False
        '
        'eCms_Tab
        '
        Me.eCms_Tab.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTspMi_Tab_TableName_Copy, Me.eTspMi_Tab_TableAttr_Copy})
        Me.eCms_Tab.Name = "eCms_ColHeader"
        Me.eCms_Tab.Size = New System.Drawing.Size(185, 48)
        '
        'eTspMi_Tab_TableName_Copy
        '
        Me.eTspMi_Tab_TableName_Copy.Name = "eTspMi_Tab_TableName_Copy"
        Me.eTspMi_Tab_TableName_Copy.Size = New System.Drawing.Size(184, 22)
        Me.eTspMi_Tab_TableName_Copy.Text = "テーブル名をコピー(&T)"
        '
        'eTspMi_Tab_TableAttr_Copy
        '
        Me.eTspMi_Tab_TableAttr_Copy.Name = "eTspMi_Tab_TableAttr_Copy"
        Me.eTspMi_Tab_TableAttr_Copy.Size = New System.Drawing.Size(184, 22)
        Me.eTspMi_Tab_TableAttr_Copy.Text = "テーブル属性をコピー(&A)"
        '
        'eCms_RowHeader
        '
        Me.eCms_RowHeader.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eTspMi_RowHeader_Row_Frozen})
        Me.eCms_RowHeader.Name = "eCms_ColHeader"
        Me.eCms_RowHeader.Size = New System.Drawing.Size(131, 26)
        '
        'eTspMi_RowHeader_Row_Frozen
        '
        Me.eTspMi_RowHeader_Row_Frozen.CheckOnClick = True
        Me.eTspMi_RowHeader_Row_Frozen.Name = "eTspMi_RowHeader_Row_Frozen"
        Me.eTspMi_RowHeader_Row_Frozen.Size = New System.Drawing.Size(130, 22)
        Me.eTspMi_RowHeader_Row_Frozen.Text = "行を固定(&F)"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 47)
        Me.DataGridView1.Name = "DataGridView1"
        ' 21 as in DataGridView2: Mono draws no text in a cell whose row is lower than the text (16).
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(323, 210)
        Me.DataGridView1.TabIndex = 2
        '
        'TEQueryTabPageUc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.DataGridView2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "TEQueryTabPageUc"
        Me.Size = New System.Drawing.Size(519, 277)
        Me.StatusStrip1.ResumeLayout(false)
        Me.StatusStrip1.PerformLayout
        Me.MenuStrip1.ResumeLayout(false)
        Me.MenuStrip1.PerformLayout
        Me.ToolStrip1.ResumeLayout(false)
        Me.ToolStrip1.PerformLayout
        Me.eCms_ColHeader.ResumeLayout(false)
        Me.eCms_BinaryCell.ResumeLayout(false)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit
        Me.eCms_ColList.ResumeLayout(false)
        Me.eCms_Tab.ResumeLayout(false)
        Me.eCms_RowHeader.ResumeLayout(false)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents DataGridView1 As Bradanex.TableEditor.TEDataGridView
    Friend WithEvents eTspBtn_Ope_TblUd As System.Windows.Forms.ToolStripButton
    Friend WithEvents eTspBtn_Disp_New As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents eCms_ColHeader As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents eTspMi_ColHeader_ColName_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Disp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Disp_New As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Ope As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents eTsMi_Ope_TblUd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Ope_Binary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Ope_Binary_Store As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_Ope_Binary_Extract As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eCms_BinaryCell As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents eTspMi_BinaryCell_Binary_Store As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTspMi_BinaryCell_Binary_Extract As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents eTsMi_Disp_ColInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eCms_ColList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents eTspMi_ColList_Return_Init As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTspBtn_Disp_ColInfo As System.Windows.Forms.ToolStripButton
    Friend WithEvents eDgvTbx_No As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents eDgvTbx_Disp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents eDgvTbx_ColName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents eDgvTbx_DataType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents eDgvTbx_NotNull As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents eDgvTbx_Unique As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents eTspMi_ColList_ColName_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents eCms_Tab As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents eTspMi_Tab_TableName_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTspMi_Tab_TableAttr_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTspMi_ColHeader_Col_Frozen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_File_Save As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eCms_RowHeader As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents eTspMi_RowHeader_Row_Frozen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_File_Save_Xml As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTsMi_File_Save_Csv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents eTspMi_BinaryCell_Binary_Play As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eTspMi_BinaryCell_Binary_Dump As System.Windows.Forms.ToolStripMenuItem


End Class
End Namespace
