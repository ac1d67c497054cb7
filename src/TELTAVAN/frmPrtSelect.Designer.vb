<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrtSelect
    Inherits frmBase
#Region "Windows フォーム デザイナで生成されたコード "

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub
    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrtSelect))
		Me.PData = New System.Windows.Forms.Panel
		Me.xprt = New System.Windows.Forms.Button
		Me.xscale = New Ralletro.ExTextBox
		Me.Label13 = New System.Windows.Forms.Label
		Me.xypos = New Ralletro.ExTextBox
		Me.Label12 = New System.Windows.Forms.Label
		Me.xxpos = New Ralletro.ExTextBox
		Me.Label10 = New System.Windows.Forms.Label
		Me.Label9 = New System.Windows.Forms.Label
		Me.Label8 = New System.Windows.Forms.Label
		Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
		Me.PData.SuspendLayout()
		Me.SuspendLayout()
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
		'PData
		'
		Me.PData.Controls.Add(Me.xscale)
		Me.PData.Controls.Add(Me.Label13)
		Me.PData.Controls.Add(Me.xypos)
		Me.PData.Controls.Add(Me.Label12)
		Me.PData.Controls.Add(Me.xxpos)
		Me.PData.Controls.Add(Me.Label10)
		Me.PData.Controls.Add(Me.Label9)
		Me.PData.Controls.Add(Me.Label8)
		Me.PData.Controls.Add(Me.xprt)
		Me.PData.Location = New System.Drawing.Point(8, 9)
		Me.PData.Name = "PData"
		Me.PData.Size = New System.Drawing.Size(704, 90)
		Me.PData.TabIndex = 197
		'
		'xprt
		'
		Me.xprt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.xprt.Location = New System.Drawing.Point(128, 0)
		Me.xprt.Name = "xprt"
		Me.xprt.Size = New System.Drawing.Size(576, 27)
		Me.xprt.TabIndex = 0
		Me.xprt.TabStop = False
		Me.xprt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.xprt.UseVisualStyleBackColor = True
		'
		'xscale
		'
		Me.xscale.AvailableType = Ralletro.ExTextBox.EnumAvailableType.Number
		Me.xscale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.xscale.Format = "000"
		Me.xscale.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.xscale.Location = New System.Drawing.Point(128, 63)
		Me.xscale.MaxLength = 3
		Me.xscale.Name = "xscale"
		Me.xscale.Size = New System.Drawing.Size(64, 19)
		Me.xscale.TabIndex = 3
		Me.xscale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label13
		'
		Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label13.Location = New System.Drawing.Point(0, 63)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(128, 19)
		Me.Label13.TabIndex = 170
		Me.Label13.Text = "倍率(%)"
		Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'xypos
		'
		Me.xypos.AvailableType = Ralletro.ExTextBox.EnumAvailableType.UInt
		Me.xypos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.xypos.Format = "#,##0"
		Me.xypos.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.xypos.Location = New System.Drawing.Point(128, 45)
		Me.xypos.MaxLength = 5
		Me.xypos.Name = "xypos"
		Me.xypos.Size = New System.Drawing.Size(64, 19)
		Me.xypos.TabIndex = 2
		Me.xypos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label12
		'
		Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label12.Location = New System.Drawing.Point(88, 45)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(40, 18)
		Me.Label12.TabIndex = 168
		Me.Label12.Text = "上下"
		Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'xxpos
		'
		Me.xxpos.AvailableType = Ralletro.ExTextBox.EnumAvailableType.UInt
		Me.xxpos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.xxpos.Format = "#,##0"
		Me.xxpos.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.xxpos.Location = New System.Drawing.Point(128, 27)
		Me.xxpos.MaxLength = 5
		Me.xxpos.Name = "xxpos"
		Me.xxpos.Size = New System.Drawing.Size(64, 19)
		Me.xxpos.TabIndex = 1
		Me.xxpos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label10
		'
		Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label10.Location = New System.Drawing.Point(88, 27)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(40, 19)
		Me.Label10.TabIndex = 166
		Me.Label10.Text = "左右"
		Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label9
		'
		Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label9.Location = New System.Drawing.Point(0, 27)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(88, 36)
		Me.Label9.TabIndex = 165
		Me.Label9.Text = "位置調整" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(1/100mm)"
		Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label8
		'
		Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label8.Location = New System.Drawing.Point(0, 0)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(128, 27)
		Me.Label8.TabIndex = 163
		Me.Label8.Text = "プリンタ選択"
		Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'PrintDialog1
		'
		Me.PrintDialog1.UseEXDialog = True
		'
		'frmPrtSelect
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(740, 178)
		Me.Controls.Add(Me.PData)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmPrtSelect"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "プリンタ設定"
		Me.Controls.SetChildIndex(Me.PData, 0)
		Me.PData.ResumeLayout(False)
		Me.PData.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents PData As System.Windows.Forms.Panel
	Friend WithEvents xscale As Ralletro.ExTextBox
	Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents xypos As Ralletro.ExTextBox
	Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents xxpos As Ralletro.ExTextBox
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents xprt As System.Windows.Forms.Button
	Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
#End Region 
End Class
