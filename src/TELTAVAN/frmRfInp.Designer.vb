<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRfInp
    Inherits TELTAVAN.frmBase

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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRfInp))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuPrinterSelect = New System.Windows.Forms.ToolStripMenuItem
        Me.終了ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.自社情報ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CfMntTSMItem = New System.Windows.Forms.ToolStripMenuItem
        Me.KgMntTSMItem = New System.Windows.Forms.ToolStripMenuItem
        Me.請求書PToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ヘルプHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.IGヘルプToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.バージョン情報AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Pdata = New System.Windows.Forms.Panel
        Me.xkgnm = New Ralletro.ExTextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.total3 = New Ralletro.ExTextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.total2 = New Ralletro.ExTextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.total1 = New Ralletro.ExTextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.KG_SUU5 = New Ralletro.ExTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.KG_SUU4 = New Ralletro.ExTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.KG_SUU3 = New Ralletro.ExTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.KG_SUU2 = New Ralletro.ExTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.KG_SUU1 = New Ralletro.ExTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.xrf = New System.Windows.Forms.DataGridView
        Me.YMD = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.YMD2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.COM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SUU = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TANI = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TAN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GAK = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BIK = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.コピーToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.貼り付けToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.削除ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Pkey = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.xkgcd = New Ralletro.ExTextBox
        Me.xsime = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.xtax = New Ralletro.ExTextBox
        Me.MenuStrip1.SuspendLayout()
        Me.Pdata.SuspendLayout()
        CType(Me.xrf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Pkey.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.Images.SetKeyName(0, "ICO_END")
        Me.ImageList.Images.SetKeyName(1, "ICO_SRC")
        Me.ImageList.Images.SetKeyName(2, "ICO_PRT")
        Me.ImageList.Images.SetKeyName(3, "ICO_MAE")
        Me.ImageList.Images.SetKeyName(4, "ICO_ATO")
        Me.ImageList.Images.SetKeyName(5, "ICO_DEL")
        Me.ImageList.Images.SetKeyName(6, "ICO_CPU")
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.Info
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPrinterSelect, Me.自社情報ToolStripMenuItem, Me.請求書PToolStripMenuItem, Me.ヘルプHToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(714, 24)
        Me.MenuStrip1.TabIndex = 304
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuPrinterSelect
        '
        Me.mnuPrinterSelect.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.終了ToolStripMenuItem})
        Me.mnuPrinterSelect.Name = "mnuPrinterSelect"
        Me.mnuPrinterSelect.Size = New System.Drawing.Size(70, 20)
        Me.mnuPrinterSelect.Text = "ファイル(&F)"
        '
        '終了ToolStripMenuItem
        '
        Me.終了ToolStripMenuItem.Name = "終了ToolStripMenuItem"
        Me.終了ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.終了ToolStripMenuItem.Text = "終了"
        '
        '自社情報ToolStripMenuItem
        '
        Me.自社情報ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CfMntTSMItem, Me.KgMntTSMItem})
        Me.自社情報ToolStripMenuItem.Name = "自社情報ToolStripMenuItem"
        Me.自社情報ToolStripMenuItem.Size = New System.Drawing.Size(72, 20)
        Me.自社情報ToolStripMenuItem.Text = "前準備(&E)"
        '
        'CfMntTSMItem
        '
        Me.CfMntTSMItem.Name = "CfMntTSMItem"
        Me.CfMntTSMItem.Size = New System.Drawing.Size(152, 22)
        Me.CfMntTSMItem.Text = "自社情報"
        '
        'KgMntTSMItem
        '
        Me.KgMntTSMItem.Name = "KgMntTSMItem"
        Me.KgMntTSMItem.Size = New System.Drawing.Size(152, 22)
        Me.KgMntTSMItem.Text = "工事"
        '
        '請求書PToolStripMenuItem
        '
        Me.請求書PToolStripMenuItem.Name = "請求書PToolStripMenuItem"
        Me.請求書PToolStripMenuItem.Size = New System.Drawing.Size(72, 20)
        Me.請求書PToolStripMenuItem.Text = "請求書(&P)"
        '
        'ヘルプHToolStripMenuItem
        '
        Me.ヘルプHToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IGヘルプToolStripMenuItem, Me.バージョン情報AToolStripMenuItem})
        Me.ヘルプHToolStripMenuItem.Name = "ヘルプHToolStripMenuItem"
        Me.ヘルプHToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.ヘルプHToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        'IGヘルプToolStripMenuItem
        '
        Me.IGヘルプToolStripMenuItem.Name = "IGヘルプToolStripMenuItem"
        Me.IGヘルプToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.IGヘルプToolStripMenuItem.Text = "ヘルプの表示(&V)"
        '
        'バージョン情報AToolStripMenuItem
        '
        Me.バージョン情報AToolStripMenuItem.Name = "バージョン情報AToolStripMenuItem"
        Me.バージョン情報AToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.バージョン情報AToolStripMenuItem.Text = "バージョン情報(&A)"
        '
        'Pdata
        '
        Me.Pdata.AutoSize = True
        Me.Pdata.Controls.Add(Me.xkgnm)
        Me.Pdata.Controls.Add(Me.Label11)
        Me.Pdata.Controls.Add(Me.total3)
        Me.Pdata.Controls.Add(Me.Label8)
        Me.Pdata.Controls.Add(Me.total2)
        Me.Pdata.Controls.Add(Me.Label9)
        Me.Pdata.Controls.Add(Me.total1)
        Me.Pdata.Controls.Add(Me.Label10)
        Me.Pdata.Controls.Add(Me.KG_SUU5)
        Me.Pdata.Controls.Add(Me.Label7)
        Me.Pdata.Controls.Add(Me.KG_SUU4)
        Me.Pdata.Controls.Add(Me.Label5)
        Me.Pdata.Controls.Add(Me.KG_SUU3)
        Me.Pdata.Controls.Add(Me.Label4)
        Me.Pdata.Controls.Add(Me.KG_SUU2)
        Me.Pdata.Controls.Add(Me.Label2)
        Me.Pdata.Controls.Add(Me.KG_SUU1)
        Me.Pdata.Controls.Add(Me.Label6)
        Me.Pdata.Controls.Add(Me.xrf)
        Me.Pdata.Location = New System.Drawing.Point(8, 66)
        Me.Pdata.Name = "Pdata"
        Me.Pdata.Size = New System.Drawing.Size(702, 421)
        Me.Pdata.TabIndex = 303
        '
        'xkgnm
        '
        Me.xkgnm.BackColor = System.Drawing.SystemColors.Info
        Me.xkgnm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xkgnm.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.xkgnm.Location = New System.Drawing.Point(80, 1)
        Me.xkgnm.Name = "xkgnm"
        Me.xkgnm.Size = New System.Drawing.Size(320, 19)
        Me.xkgnm.TabIndex = 5
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Location = New System.Drawing.Point(1, 1)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 18)
        Me.Label11.TabIndex = 363
        Me.Label11.Text = "工事名"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'total3
        '
        Me.total3.AvailableType = Ralletro.ExTextBox.EnumAvailableType.Int
        Me.total3.BackColor = System.Drawing.SystemColors.Info
        Me.total3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.total3.Format = "#,##0"
        Me.total3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.total3.Location = New System.Drawing.Point(614, 38)
        Me.total3.MaxLength = 13
        Me.total3.Name = "total3"
        Me.total3.ReadOnly = True
        Me.total3.Size = New System.Drawing.Size(80, 19)
        Me.total3.TabIndex = 361
        Me.total3.TabStop = False
        Me.total3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Location = New System.Drawing.Point(614, 21)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 19)
        Me.Label8.TabIndex = 362
        Me.Label8.Text = "請求計"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'total2
        '
        Me.total2.AvailableType = Ralletro.ExTextBox.EnumAvailableType.Int
        Me.total2.BackColor = System.Drawing.SystemColors.Info
        Me.total2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.total2.Format = "#,##0"
        Me.total2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.total2.Location = New System.Drawing.Point(534, 38)
        Me.total2.MaxLength = 13
        Me.total2.Name = "total2"
        Me.total2.Size = New System.Drawing.Size(80, 19)
        Me.total2.TabIndex = 359
        Me.total2.TabStop = False
        Me.total2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Location = New System.Drawing.Point(534, 21)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 19)
        Me.Label9.TabIndex = 360
        Me.Label9.Text = "消費税"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'total1
        '
        Me.total1.AvailableType = Ralletro.ExTextBox.EnumAvailableType.Int
        Me.total1.BackColor = System.Drawing.SystemColors.Info
        Me.total1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.total1.Format = "#,##0"
        Me.total1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.total1.Location = New System.Drawing.Point(454, 38)
        Me.total1.MaxLength = 13
        Me.total1.Name = "total1"
        Me.total1.ReadOnly = True
        Me.total1.Size = New System.Drawing.Size(80, 19)
        Me.total1.TabIndex = 357
        Me.total1.TabStop = False
        Me.total1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Location = New System.Drawing.Point(454, 21)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 19)
        Me.Label10.TabIndex = 358
        Me.Label10.Text = "今回税抜計"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KG_SUU5
        '
        Me.KG_SUU5.AvailableType = Ralletro.ExTextBox.EnumAvailableType.Int
        Me.KG_SUU5.BackColor = System.Drawing.SystemColors.Info
        Me.KG_SUU5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KG_SUU5.Format = "#,##0"
        Me.KG_SUU5.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.KG_SUU5.Location = New System.Drawing.Point(320, 38)
        Me.KG_SUU5.MaxLength = 13
        Me.KG_SUU5.Name = "KG_SUU5"
        Me.KG_SUU5.ReadOnly = True
        Me.KG_SUU5.Size = New System.Drawing.Size(80, 19)
        Me.KG_SUU5.TabIndex = 355
        Me.KG_SUU5.TabStop = False
        Me.KG_SUU5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Location = New System.Drawing.Point(320, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 19)
        Me.Label7.TabIndex = 356
        Me.Label7.Text = "契約残額"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KG_SUU4
        '
        Me.KG_SUU4.AvailableType = Ralletro.ExTextBox.EnumAvailableType.Int
        Me.KG_SUU4.BackColor = System.Drawing.SystemColors.Info
        Me.KG_SUU4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KG_SUU4.Format = "#,##0"
        Me.KG_SUU4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.KG_SUU4.Location = New System.Drawing.Point(240, 38)
        Me.KG_SUU4.MaxLength = 13
        Me.KG_SUU4.Name = "KG_SUU4"
        Me.KG_SUU4.ReadOnly = True
        Me.KG_SUU4.Size = New System.Drawing.Size(80, 19)
        Me.KG_SUU4.TabIndex = 353
        Me.KG_SUU4.TabStop = False
        Me.KG_SUU4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Location = New System.Drawing.Point(240, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 19)
        Me.Label5.TabIndex = 354
        Me.Label5.Text = "出来高額計"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KG_SUU3
        '
        Me.KG_SUU3.AvailableType = Ralletro.ExTextBox.EnumAvailableType.Int
        Me.KG_SUU3.BackColor = System.Drawing.SystemColors.Info
        Me.KG_SUU3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KG_SUU3.Format = "#,##0"
        Me.KG_SUU3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.KG_SUU3.Location = New System.Drawing.Point(160, 38)
        Me.KG_SUU3.MaxLength = 13
        Me.KG_SUU3.Name = "KG_SUU3"
        Me.KG_SUU3.ReadOnly = True
        Me.KG_SUU3.Size = New System.Drawing.Size(80, 19)
        Me.KG_SUU3.TabIndex = 351
        Me.KG_SUU3.TabStop = False
        Me.KG_SUU3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Location = New System.Drawing.Point(160, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 19)
        Me.Label4.TabIndex = 352
        Me.Label4.Text = "今回出来高"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KG_SUU2
        '
        Me.KG_SUU2.AvailableType = Ralletro.ExTextBox.EnumAvailableType.Int
        Me.KG_SUU2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KG_SUU2.Format = "#,##0"
        Me.KG_SUU2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.KG_SUU2.Location = New System.Drawing.Point(80, 38)
        Me.KG_SUU2.MaxLength = 13
        Me.KG_SUU2.Name = "KG_SUU2"
        Me.KG_SUU2.Size = New System.Drawing.Size(80, 19)
        Me.KG_SUU2.TabIndex = 7
        Me.KG_SUU2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Location = New System.Drawing.Point(80, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 19)
        Me.Label2.TabIndex = 350
        Me.Label2.Text = "概請求額"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KG_SUU1
        '
        Me.KG_SUU1.AvailableType = Ralletro.ExTextBox.EnumAvailableType.Int
        Me.KG_SUU1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KG_SUU1.Format = "#,##0"
        Me.KG_SUU1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.KG_SUU1.Location = New System.Drawing.Point(0, 38)
        Me.KG_SUU1.MaxLength = 13
        Me.KG_SUU1.Name = "KG_SUU1"
        Me.KG_SUU1.Size = New System.Drawing.Size(80, 19)
        Me.KG_SUU1.TabIndex = 6
        Me.KG_SUU1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Location = New System.Drawing.Point(0, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 19)
        Me.Label6.TabIndex = 348
        Me.Label6.Text = "契約金額"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'xrf
        '
        Me.xrf.AllowDrop = True
        Me.xrf.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.xrf.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.xrf.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.xrf.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.xrf.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.xrf.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.xrf.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.YMD, Me.YMD2, Me.COM, Me.SUU, Me.TANI, Me.TAN, Me.GAK, Me.BIK})
        Me.xrf.ContextMenuStrip = Me.ContextMenuStrip1
        Me.xrf.Location = New System.Drawing.Point(1, 65)
        Me.xrf.Name = "xrf"
        Me.xrf.RowHeadersWidth = 26
        Me.xrf.RowTemplate.Height = 21
        Me.xrf.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.xrf.Size = New System.Drawing.Size(698, 353)
        Me.xrf.StandardTab = True
        Me.xrf.TabIndex = 11
        '
        'YMD
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Format = "d"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.YMD.DefaultCellStyle = DataGridViewCellStyle3
        Me.YMD.HeaderText = "日付"
        Me.YMD.MaxInputLength = 8
        Me.YMD.Name = "YMD"
        Me.YMD.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.YMD.Width = 60
        '
        'YMD2
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Format = "d"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.YMD2.DefaultCellStyle = DataGridViewCellStyle4
        Me.YMD2.HeaderText = "返納日"
        Me.YMD2.MaxInputLength = 8
        Me.YMD2.Name = "YMD2"
        Me.YMD2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.YMD2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.YMD2.Width = 60
        '
        'COM
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.NullValue = Nothing
        Me.COM.DefaultCellStyle = DataGridViewCellStyle5
        Me.COM.HeaderText = "摘要（品名）"
        Me.COM.Name = "COM"
        Me.COM.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.COM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.COM.Width = 210
        '
        'SUU
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N2"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.SUU.DefaultCellStyle = DataGridViewCellStyle6
        Me.SUU.HeaderText = "数量"
        Me.SUU.Name = "SUU"
        Me.SUU.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SUU.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SUU.Width = 70
        '
        'TANI
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.TANI.DefaultCellStyle = DataGridViewCellStyle7
        Me.TANI.HeaderText = "単位"
        Me.TANI.Name = "TANI"
        Me.TANI.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TANI.Width = 40
        '
        'TAN
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "N2"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.TAN.DefaultCellStyle = DataGridViewCellStyle8
        Me.TAN.HeaderText = "単価"
        Me.TAN.Name = "TAN"
        Me.TAN.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TAN.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TAN.Width = 70
        '
        'GAK
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "N0"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.GAK.DefaultCellStyle = DataGridViewCellStyle9
        Me.GAK.HeaderText = "金額"
        Me.GAK.Name = "GAK"
        Me.GAK.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GAK.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.GAK.Width = 70
        '
        'BIK
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.NullValue = Nothing
        Me.BIK.DefaultCellStyle = DataGridViewCellStyle10
        Me.BIK.HeaderText = "備考"
        Me.BIK.Name = "BIK"
        Me.BIK.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BIK.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.BIK.Width = 60
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.コピーToolStripMenuItem, Me.貼り付けToolStripMenuItem, Me.削除ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(117, 70)
        '
        'コピーToolStripMenuItem
        '
        Me.コピーToolStripMenuItem.Name = "コピーToolStripMenuItem"
        Me.コピーToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.コピーToolStripMenuItem.Text = "コピー"
        '
        '貼り付けToolStripMenuItem
        '
        Me.貼り付けToolStripMenuItem.Name = "貼り付けToolStripMenuItem"
        Me.貼り付けToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.貼り付けToolStripMenuItem.Text = "貼り付け"
        '
        '削除ToolStripMenuItem
        '
        Me.削除ToolStripMenuItem.Name = "削除ToolStripMenuItem"
        Me.削除ToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.削除ToolStripMenuItem.Text = "削除"
        '
        'Pkey
        '
        Me.Pkey.AutoSize = True
        Me.Pkey.Controls.Add(Me.xtax)
        Me.Pkey.Controls.Add(Me.Label12)
        Me.Pkey.Controls.Add(Me.Label1)
        Me.Pkey.Controls.Add(Me.Label3)
        Me.Pkey.Controls.Add(Me.xkgcd)
        Me.Pkey.Controls.Add(Me.xsime)
        Me.Pkey.Location = New System.Drawing.Point(8, 36)
        Me.Pkey.Name = "Pkey"
        Me.Pkey.Size = New System.Drawing.Size(701, 27)
        Me.Pkey.TabIndex = 302
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(195, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 19)
        Me.Label1.TabIndex = 85
        Me.Label1.Text = "工事№"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 18)
        Me.Label3.TabIndex = 83
        Me.Label3.Text = "締切年月"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'xkgcd
        '
        Me.xkgcd.AvailableType = Ralletro.ExTextBox.EnumAvailableType.Number
        Me.xkgcd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xkgcd.Format = "0000000"
        Me.xkgcd.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.xkgcd.Location = New System.Drawing.Point(274, 0)
        Me.xkgcd.MaxLength = 7
        Me.xkgcd.Name = "xkgcd"
        Me.xkgcd.Size = New System.Drawing.Size(48, 19)
        Me.xkgcd.TabIndex = 0
        Me.xkgcd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'xsime
        '
        Me.xsime.CustomFormat = "yyyy年MM月度"
        Me.xsime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.xsime.Location = New System.Drawing.Point(82, 0)
        Me.xsime.Name = "xsime"
        Me.xsime.ShowUpDown = True
        Me.xsime.Size = New System.Drawing.Size(105, 19)
        Me.xsime.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(534, 7)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(79, 12)
        Me.Label12.TabIndex = 86
        Me.Label12.Text = "消費税率(%)＝"
        '
        'xtax
        '
        Me.xtax.AvailableType = Ralletro.ExTextBox.EnumAvailableType.UValue
        Me.xtax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xtax.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "消費税率", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.xtax.Format = "0.00"
        Me.xtax.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.xtax.Location = New System.Drawing.Point(614, 3)
        Me.xtax.MaxLength = 7
        Me.xtax.Name = "xtax"
        Me.xtax.Size = New System.Drawing.Size(48, 19)
        Me.xtax.TabIndex = 87
        Me.xtax.TabStop = False
        Me.xtax.Text = My.MySettings.Default.消費税率
        Me.xtax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmRfInp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(714, 563)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Pdata)
        Me.Controls.Add(Me.Pkey)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmRfInp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "請求入力"
        Me.Controls.SetChildIndex(Me.Pkey, 0)
        Me.Controls.SetChildIndex(Me.Pdata, 0)
        Me.Controls.SetChildIndex(Me.MenuStrip1, 0)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Pdata.ResumeLayout(False)
        Me.Pdata.PerformLayout()
        CType(Me.xrf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Pkey.ResumeLayout(False)
        Me.Pkey.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuPrinterSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Pdata As System.Windows.Forms.Panel
    Friend WithEvents Pkey As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents xkgcd As Ralletro.ExTextBox
    Friend WithEvents xsime As System.Windows.Forms.DateTimePicker
    Friend WithEvents xkgnm As Ralletro.ExTextBox
    Friend WithEvents xrf As System.Windows.Forms.DataGridView
    Friend WithEvents KG_SUU5 As Ralletro.ExTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents KG_SUU4 As Ralletro.ExTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents KG_SUU3 As Ralletro.ExTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents KG_SUU2 As Ralletro.ExTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents KG_SUU1 As Ralletro.ExTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents 終了ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 自社情報ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CfMntTSMItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KgMntTSMItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 請求書PToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ヘルプHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IGヘルプToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents バージョン情報AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents total3 As Ralletro.ExTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents total2 As Ralletro.ExTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents total1 As Ralletro.ExTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents コピーToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 貼り付けToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YMD As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents YMD2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SUU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TANI As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TAN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GAK As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BIK As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents xtax As Ralletro.ExTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
End Class
