<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmKgMnt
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKgMnt))
        Me.Pdata = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.KG_NM = New Ralletro.ExTextBox
        Me.Pkey = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.KG_CD = New Ralletro.ExTextBox
        Me.Pdata.SuspendLayout()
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
        'Pdata
        '
        Me.Pdata.Controls.Add(Me.Label1)
        Me.Pdata.Controls.Add(Me.KG_NM)
        Me.Pdata.Location = New System.Drawing.Point(8, 36)
        Me.Pdata.Name = "Pdata"
        Me.Pdata.Size = New System.Drawing.Size(704, 25)
        Me.Pdata.TabIndex = 346
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 19)
        Me.Label1.TabIndex = 103
        Me.Label1.Text = "工事名"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KG_NM
        '
        Me.KG_NM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KG_NM.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.KG_NM.Location = New System.Drawing.Point(80, 0)
        Me.KG_NM.Name = "KG_NM"
        Me.KG_NM.Size = New System.Drawing.Size(618, 19)
        Me.KG_NM.TabIndex = 10
        '
        'Pkey
        '
        Me.Pkey.AutoSize = True
        Me.Pkey.Controls.Add(Me.Label3)
        Me.Pkey.Controls.Add(Me.KG_CD)
        Me.Pkey.Location = New System.Drawing.Point(8, 9)
        Me.Pkey.Name = "Pkey"
        Me.Pkey.Size = New System.Drawing.Size(176, 22)
        Me.Pkey.TabIndex = 345
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 18)
        Me.Label3.TabIndex = 83
        Me.Label3.Text = "コード"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KG_CD
        '
        Me.KG_CD.AvailableType = Ralletro.ExTextBox.EnumAvailableType.Number
        Me.KG_CD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KG_CD.Format = "0000000"
        Me.KG_CD.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.KG_CD.Location = New System.Drawing.Point(80, 0)
        Me.KG_CD.MaxLength = 7
        Me.KG_CD.Name = "KG_CD"
        Me.KG_CD.Size = New System.Drawing.Size(70, 19)
        Me.KG_CD.TabIndex = 0
        Me.KG_CD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmKgMnt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(715, 139)
        Me.Controls.Add(Me.Pdata)
        Me.Controls.Add(Me.Pkey)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmKgMnt"
        Me.Text = "工事情報"
        Me.Controls.SetChildIndex(Me.Pkey, 0)
        Me.Controls.SetChildIndex(Me.Pdata, 0)
        Me.Pdata.ResumeLayout(False)
        Me.Pdata.PerformLayout()
        Me.Pkey.ResumeLayout(False)
        Me.Pkey.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Pdata As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents KG_NM As Ralletro.ExTextBox
    Friend WithEvents Pkey As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents KG_CD As Ralletro.ExTextBox
End Class
