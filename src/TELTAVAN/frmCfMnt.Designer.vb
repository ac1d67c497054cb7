<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCfMnt
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub
	'フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCfMnt))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CF_POST = New Ralletro.ExTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CF_NM = New Ralletro.ExTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CF_ADR1 = New Ralletro.ExTextBox()
        Me.CF_ADR2 = New Ralletro.ExTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CF_TEL = New Ralletro.ExTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CF_FAX = New Ralletro.ExTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CF_BK = New Ralletro.ExTextBox()
        Me.CF_BK_NO = New Ralletro.ExTextBox()
        Me.CF_BK_NM = New Ralletro.ExTextBox()
        Me.Pdata = New System.Windows.Forms.Panel()
        Me.Pdata.SuspendLayout()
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
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Location = New System.Drawing.Point(0, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 19)
        Me.Label2.TabIndex = 67
        Me.Label2.Text = "郵便番号"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CF_POST
        '
        Me.CF_POST.AvailableType = CType((Ralletro.ExTextBox.EnumAvailableType.HalfRoma Or Ralletro.ExTextBox.EnumAvailableType.HalfKana), Ralletro.ExTextBox.EnumAvailableType)
        Me.CF_POST.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CF_POST.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.CF_POST.Location = New System.Drawing.Point(80, 18)
        Me.CF_POST.Name = "CF_POST"
        Me.CF_POST.Size = New System.Drawing.Size(71, 19)
        Me.CF_POST.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 19)
        Me.Label1.TabIndex = 65
        Me.Label1.Text = "会社名"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CF_NM
        '
        Me.CF_NM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CF_NM.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.CF_NM.Location = New System.Drawing.Point(80, 0)
        Me.CF_NM.Name = "CF_NM"
        Me.CF_NM.Size = New System.Drawing.Size(264, 19)
        Me.CF_NM.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Location = New System.Drawing.Point(0, 36)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 36)
        Me.Label5.TabIndex = 72
        Me.Label5.Text = "住所"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CF_ADR1
        '
        Me.CF_ADR1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CF_ADR1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.CF_ADR1.Location = New System.Drawing.Point(80, 36)
        Me.CF_ADR1.Name = "CF_ADR1"
        Me.CF_ADR1.Size = New System.Drawing.Size(264, 19)
        Me.CF_ADR1.TabIndex = 3
        '
        'CF_ADR2
        '
        Me.CF_ADR2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CF_ADR2.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.CF_ADR2.Location = New System.Drawing.Point(80, 54)
        Me.CF_ADR2.Name = "CF_ADR2"
        Me.CF_ADR2.Size = New System.Drawing.Size(264, 19)
        Me.CF_ADR2.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Location = New System.Drawing.Point(0, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 18)
        Me.Label6.TabIndex = 76
        Me.Label6.Text = "電話番号"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CF_TEL
        '
        Me.CF_TEL.AvailableType = CType((Ralletro.ExTextBox.EnumAvailableType.HalfRoma Or Ralletro.ExTextBox.EnumAvailableType.HalfKana), Ralletro.ExTextBox.EnumAvailableType)
        Me.CF_TEL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CF_TEL.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.CF_TEL.Location = New System.Drawing.Point(80, 72)
        Me.CF_TEL.Name = "CF_TEL"
        Me.CF_TEL.Size = New System.Drawing.Size(117, 19)
        Me.CF_TEL.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Location = New System.Drawing.Point(0, 90)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 19)
        Me.Label7.TabIndex = 78
        Me.Label7.Text = "Fax番号"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CF_FAX
        '
        Me.CF_FAX.AvailableType = CType((Ralletro.ExTextBox.EnumAvailableType.HalfRoma Or Ralletro.ExTextBox.EnumAvailableType.HalfKana), Ralletro.ExTextBox.EnumAvailableType)
        Me.CF_FAX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CF_FAX.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.CF_FAX.Location = New System.Drawing.Point(80, 90)
        Me.CF_FAX.Name = "CF_FAX"
        Me.CF_FAX.Size = New System.Drawing.Size(117, 19)
        Me.CF_FAX.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Location = New System.Drawing.Point(352, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(344, 19)
        Me.Label3.TabIndex = 101
        Me.Label3.Text = "振込口座"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Location = New System.Drawing.Point(352, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 19)
        Me.Label4.TabIndex = 102
        Me.Label4.Text = "振込銀行"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Location = New System.Drawing.Point(352, 36)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 19)
        Me.Label8.TabIndex = 103
        Me.Label8.Text = "口座番号"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Location = New System.Drawing.Point(352, 54)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 19)
        Me.Label9.TabIndex = 104
        Me.Label9.Text = "口座名義"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CF_BK
        '
        Me.CF_BK.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CF_BK.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.CF_BK.Location = New System.Drawing.Point(432, 18)
        Me.CF_BK.Name = "CF_BK"
        Me.CF_BK.Size = New System.Drawing.Size(264, 19)
        Me.CF_BK.TabIndex = 9
        '
        'CF_BK_NO
        '
        Me.CF_BK_NO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CF_BK_NO.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.CF_BK_NO.Location = New System.Drawing.Point(432, 36)
        Me.CF_BK_NO.Name = "CF_BK_NO"
        Me.CF_BK_NO.Size = New System.Drawing.Size(264, 19)
        Me.CF_BK_NO.TabIndex = 10
        '
        'CF_BK_NM
        '
        Me.CF_BK_NM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CF_BK_NM.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.CF_BK_NM.Location = New System.Drawing.Point(432, 54)
        Me.CF_BK_NM.Name = "CF_BK_NM"
        Me.CF_BK_NM.Size = New System.Drawing.Size(264, 19)
        Me.CF_BK_NM.TabIndex = 11
        '
        'Pdata
        '
        Me.Pdata.Controls.Add(Me.Label1)
        Me.Pdata.Controls.Add(Me.CF_NM)
        Me.Pdata.Controls.Add(Me.CF_POST)
        Me.Pdata.Controls.Add(Me.Label2)
        Me.Pdata.Controls.Add(Me.Label5)
        Me.Pdata.Controls.Add(Me.CF_BK_NM)
        Me.Pdata.Controls.Add(Me.CF_ADR1)
        Me.Pdata.Controls.Add(Me.CF_BK_NO)
        Me.Pdata.Controls.Add(Me.CF_ADR2)
        Me.Pdata.Controls.Add(Me.CF_BK)
        Me.Pdata.Controls.Add(Me.CF_TEL)
        Me.Pdata.Controls.Add(Me.Label6)
        Me.Pdata.Controls.Add(Me.CF_FAX)
        Me.Pdata.Controls.Add(Me.Label7)
        Me.Pdata.Controls.Add(Me.Label9)
        Me.Pdata.Controls.Add(Me.Label8)
        Me.Pdata.Controls.Add(Me.Label4)
        Me.Pdata.Controls.Add(Me.Label3)
        Me.Pdata.Location = New System.Drawing.Point(8, 9)
        Me.Pdata.Name = "Pdata"
        Me.Pdata.Size = New System.Drawing.Size(696, 135)
        Me.Pdata.TabIndex = 343
        '
        'frmCfMnt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(718, 221)
        Me.Controls.Add(Me.Pdata)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCfMnt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "自社情報"
        Me.Controls.SetChildIndex(Me.Pdata, 0)
        Me.Pdata.ResumeLayout(False)
        Me.Pdata.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CF_POST As Ralletro.ExTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CF_NM As Ralletro.ExTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CF_ADR1 As Ralletro.ExTextBox
    Friend WithEvents CF_ADR2 As Ralletro.ExTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CF_TEL As Ralletro.ExTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CF_FAX As Ralletro.ExTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CF_BK As Ralletro.ExTextBox
    Friend WithEvents CF_BK_NO As Ralletro.ExTextBox
    Friend WithEvents CF_BK_NM As Ralletro.ExTextBox
    Friend WithEvents Pdata As System.Windows.Forms.Panel
#End Region 
End Class
