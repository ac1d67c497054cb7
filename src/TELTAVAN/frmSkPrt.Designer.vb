<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSkPrt
#Region "Windows フォーム デザイナで生成されたコード "

    <System.Diagnostics.DebuggerNonUserCode()> _
   Public Sub New()
        MyBase.New()
        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub
    'フォームは、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub

    '必要なコンポーネント
    Private components As System.ComponentModel.IContainer
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSkPrt))
        Me.Pdata = New System.Windows.Forms.Panel
        Me.xkb5 = New System.Windows.Forms.CheckBox
        Me.xkb4 = New System.Windows.Forms.CheckBox
        Me.xkb3 = New System.Windows.Forms.CheckBox
        Me.xkb2 = New System.Windows.Forms.CheckBox
        Me.xkb1 = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.xsime = New System.Windows.Forms.DateTimePicker
        Me.Label11 = New System.Windows.Forms.Label
        Me.xymd = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.xcd2 = New Ralletro.ExTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.xcd1 = New Ralletro.ExTextBox
        Me.xjob = New System.Windows.Forms.ComboBox
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuPrinterSelect = New System.Windows.Forms.ToolStripMenuItem
        Me.白紙印刷ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JivCtr = New AxJVRLIB82Lib.AxJvrlib82Ctl
        Me.Pdata.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.JivCtr, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'Pdata
        '
        Me.Pdata.Controls.Add(Me.xkb5)
        Me.Pdata.Controls.Add(Me.xkb4)
        Me.Pdata.Controls.Add(Me.xkb3)
        Me.Pdata.Controls.Add(Me.xkb2)
        Me.Pdata.Controls.Add(Me.xkb1)
        Me.Pdata.Controls.Add(Me.Label8)
        Me.Pdata.Controls.Add(Me.xsime)
        Me.Pdata.Controls.Add(Me.Label11)
        Me.Pdata.Controls.Add(Me.xymd)
        Me.Pdata.Controls.Add(Me.Label4)
        Me.Pdata.Controls.Add(Me.xcd2)
        Me.Pdata.Controls.Add(Me.Label3)
        Me.Pdata.Controls.Add(Me.Label7)
        Me.Pdata.Controls.Add(Me.xcd1)
        Me.Pdata.Controls.Add(Me.xjob)
        Me.Pdata.Location = New System.Drawing.Point(8, 36)
        Me.Pdata.Name = "Pdata"
        Me.Pdata.Size = New System.Drawing.Size(704, 111)
        Me.Pdata.TabIndex = 199
        '
        'xkb5
        '
        Me.xkb5.AutoSize = True
        Me.xkb5.Checked = True
        Me.xkb5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.xkb5.Location = New System.Drawing.Point(352, 91)
        Me.xkb5.Name = "xkb5"
        Me.xkb5.Size = New System.Drawing.Size(168, 16)
        Me.xkb5.TabIndex = 201
        Me.xkb5.Text = "④請求内訳書（経理伝票用）"
        Me.xkb5.UseVisualStyleBackColor = True
        '
        'xkb4
        '
        Me.xkb4.AutoSize = True
        Me.xkb4.Checked = True
        Me.xkb4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.xkb4.Location = New System.Drawing.Point(352, 69)
        Me.xkb4.Name = "xkb4"
        Me.xkb4.Size = New System.Drawing.Size(168, 16)
        Me.xkb4.TabIndex = 200
        Me.xkb4.Text = "③請求内訳書（作業所等控）"
        Me.xkb4.UseVisualStyleBackColor = True
        '
        'xkb3
        '
        Me.xkb3.AutoSize = True
        Me.xkb3.Checked = True
        Me.xkb3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.xkb3.Location = New System.Drawing.Point(352, 48)
        Me.xkb3.Name = "xkb3"
        Me.xkb3.Size = New System.Drawing.Size(156, 16)
        Me.xkb3.TabIndex = 199
        Me.xkb3.Text = "②請求内訳書（取引先控）"
        Me.xkb3.UseVisualStyleBackColor = True
        '
        'xkb2
        '
        Me.xkb2.AutoSize = True
        Me.xkb2.Checked = True
        Me.xkb2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.xkb2.Location = New System.Drawing.Point(353, 26)
        Me.xkb2.Name = "xkb2"
        Me.xkb2.Size = New System.Drawing.Size(132, 16)
        Me.xkb2.TabIndex = 198
        Me.xkb2.Text = "①請求書（取引先控）"
        Me.xkb2.UseVisualStyleBackColor = True
        '
        'xkb1
        '
        Me.xkb1.AutoSize = True
        Me.xkb1.Checked = True
        Me.xkb1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.xkb1.Location = New System.Drawing.Point(353, 4)
        Me.xkb1.Name = "xkb1"
        Me.xkb1.Size = New System.Drawing.Size(120, 16)
        Me.xkb1.TabIndex = 197
        Me.xkb1.Text = "①請求書（提出用）"
        Me.xkb1.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Location = New System.Drawing.Point(0, 27)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 19)
        Me.Label8.TabIndex = 196
        Me.Label8.Text = "締切年月"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'xsime
        '
        Me.xsime.CustomFormat = "yyyy年MM月"
        Me.xsime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.xsime.Location = New System.Drawing.Point(80, 27)
        Me.xsime.Name = "xsime"
        Me.xsime.ShowUpDown = True
        Me.xsime.Size = New System.Drawing.Size(128, 19)
        Me.xsime.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Location = New System.Drawing.Point(0, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 19)
        Me.Label11.TabIndex = 162
        Me.Label11.Text = "発行年月日"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'xymd
        '
        Me.xymd.Location = New System.Drawing.Point(80, 0)
        Me.xymd.Name = "xymd"
        Me.xymd.Size = New System.Drawing.Size(128, 19)
        Me.xymd.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Location = New System.Drawing.Point(0, 54)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 19)
        Me.Label4.TabIndex = 186
        Me.Label4.Text = "工事範囲"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'xcd2
        '
        Me.xcd2.AvailableType = Ralletro.ExTextBox.EnumAvailableType.Number
        Me.xcd2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xcd2.Format = "0000000"
        Me.xcd2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.xcd2.Location = New System.Drawing.Point(152, 54)
        Me.xcd2.MaxLength = 7
        Me.xcd2.Name = "xcd2"
        Me.xcd2.Size = New System.Drawing.Size(48, 19)
        Me.xcd2.TabIndex = 3
        Me.xcd2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(128, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 18)
        Me.Label3.TabIndex = 187
        Me.Label3.Text = "～"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Location = New System.Drawing.Point(0, 83)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 19)
        Me.Label7.TabIndex = 190
        Me.Label7.Text = "出力区分"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'xcd1
        '
        Me.xcd1.AvailableType = Ralletro.ExTextBox.EnumAvailableType.Number
        Me.xcd1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xcd1.Format = "0000000"
        Me.xcd1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.xcd1.Location = New System.Drawing.Point(80, 54)
        Me.xcd1.MaxLength = 7
        Me.xcd1.Name = "xcd1"
        Me.xcd1.Size = New System.Drawing.Size(48, 19)
        Me.xcd1.TabIndex = 2
        Me.xcd1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'xjob
        '
        Me.xjob.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.xjob.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.xjob.FormattingEnabled = True
        Me.xjob.Location = New System.Drawing.Point(80, 83)
        Me.xjob.Name = "xjob"
        Me.xjob.Size = New System.Drawing.Size(264, 20)
        Me.xjob.TabIndex = 5
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPrinterSelect, Me.白紙印刷ToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(715, 26)
        Me.MenuStrip1.TabIndex = 200
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuPrinterSelect
        '
        Me.mnuPrinterSelect.Name = "mnuPrinterSelect"
        Me.mnuPrinterSelect.Size = New System.Drawing.Size(92, 22)
        Me.mnuPrinterSelect.Text = "プリンタ設定"
        '
        '白紙印刷ToolStripMenuItem
        '
        Me.白紙印刷ToolStripMenuItem.Name = "白紙印刷ToolStripMenuItem"
        Me.白紙印刷ToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.白紙印刷ToolStripMenuItem.Text = "手書用フォーム印刷"
        '
        'JivCtr
        '
        Me.JivCtr.Enabled = True
        Me.JivCtr.Location = New System.Drawing.Point(1, 21)
        Me.JivCtr.Name = "JivCtr"
        Me.JivCtr.OcxState = CType(resources.GetObject("JivCtr.OcxState"), System.Windows.Forms.AxHost.State)
        Me.JivCtr.Size = New System.Drawing.Size(16, 16)
        Me.JivCtr.TabIndex = 201
        '
        'frmSkPrt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(715, 231)
        Me.Controls.Add(Me.JivCtr)
        Me.Controls.Add(Me.Pdata)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSkPrt"
        Me.Text = "請求書"
        Me.Controls.SetChildIndex(Me.MenuStrip1, 0)
        Me.Controls.SetChildIndex(Me.Pdata, 0)
        Me.Controls.SetChildIndex(Me.JivCtr, 0)
        Me.Pdata.ResumeLayout(False)
        Me.Pdata.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.JivCtr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Pdata As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents xymd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents xcd2 As Ralletro.ExTextBox
    Friend WithEvents xjob As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents xcd1 As Ralletro.ExTextBox
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuPrinterSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents xsime As System.Windows.Forms.DateTimePicker
    Friend WithEvents xkb1 As System.Windows.Forms.CheckBox
    Friend WithEvents xkb5 As System.Windows.Forms.CheckBox
    Friend WithEvents xkb4 As System.Windows.Forms.CheckBox
    Friend WithEvents xkb3 As System.Windows.Forms.CheckBox
    Friend WithEvents xkb2 As System.Windows.Forms.CheckBox
    Friend WithEvents JivCtr As AxJVRLIB82Lib.AxJvrlib82Ctl
    Friend WithEvents 白紙印刷ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
#End Region
End Class
