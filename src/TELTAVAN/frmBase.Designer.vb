<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBase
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBase))
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.FNC = New System.Windows.Forms.Panel()
        Me.F12 = New System.Windows.Forms.Button()
        Me.F11 = New System.Windows.Forms.Button()
        Me.F10 = New System.Windows.Forms.Button()
        Me.F9 = New System.Windows.Forms.Button()
        Me.F8 = New System.Windows.Forms.Button()
        Me.F7 = New System.Windows.Forms.Button()
        Me.F6 = New System.Windows.Forms.Button()
        Me.F5 = New System.Windows.Forms.Button()
        Me.F4 = New System.Windows.Forms.Button()
        Me.F3 = New System.Windows.Forms.Button()
        Me.F2 = New System.Windows.Forms.Button()
        Me.F1 = New System.Windows.Forms.Button()
        Me.sbar = New System.Windows.Forms.Label()
        Me.FNC.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "ICO_END")
        Me.ImageList.Images.SetKeyName(1, "ICO_SRC")
        Me.ImageList.Images.SetKeyName(2, "ICO_PRT")
        Me.ImageList.Images.SetKeyName(3, "ICO_MAE")
        Me.ImageList.Images.SetKeyName(4, "ICO_ATO")
        Me.ImageList.Images.SetKeyName(5, "ICO_DEL")
        Me.ImageList.Images.SetKeyName(6, "ICO_CPU")
        '
        'FNC
        '
        Me.FNC.AutoScroll = True
        Me.FNC.AutoSize = True
        Me.FNC.BackColor = System.Drawing.SystemColors.Control
        Me.FNC.Controls.Add(Me.F12)
        Me.FNC.Controls.Add(Me.F11)
        Me.FNC.Controls.Add(Me.F10)
        Me.FNC.Controls.Add(Me.F9)
        Me.FNC.Controls.Add(Me.F8)
        Me.FNC.Controls.Add(Me.F7)
        Me.FNC.Controls.Add(Me.F6)
        Me.FNC.Controls.Add(Me.F5)
        Me.FNC.Controls.Add(Me.F4)
        Me.FNC.Controls.Add(Me.F3)
        Me.FNC.Controls.Add(Me.F2)
        Me.FNC.Controls.Add(Me.F1)
        Me.FNC.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FNC.Location = New System.Drawing.Point(0, 263)
        Me.FNC.Name = "FNC"
        Me.FNC.Size = New System.Drawing.Size(740, 54)
        Me.FNC.TabIndex = 49
        '
        'F12
        '
        Me.F12.AutoEllipsis = True
        Me.F12.BackColor = System.Drawing.SystemColors.Control
        Me.F12.ImageList = Me.ImageList
        Me.F12.Location = New System.Drawing.Point(656, -1)
        Me.F12.Name = "F12"
        Me.F12.Size = New System.Drawing.Size(50, 52)
        Me.F12.TabIndex = 60
        Me.F12.TabStop = False
        Me.F12.Text = "(F12)"
        Me.F12.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.F12.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.F12.UseVisualStyleBackColor = False
        '
        'F11
        '
        Me.F11.AutoEllipsis = True
        Me.F11.BackColor = System.Drawing.SystemColors.Control
        Me.F11.ImageList = Me.ImageList
        Me.F11.Location = New System.Drawing.Point(600, -1)
        Me.F11.Name = "F11"
        Me.F11.Size = New System.Drawing.Size(50, 52)
        Me.F11.TabIndex = 59
        Me.F11.TabStop = False
        Me.F11.Text = "(F11)"
        Me.F11.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.F11.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.F11.UseVisualStyleBackColor = False
        '
        'F10
        '
        Me.F10.AutoEllipsis = True
        Me.F10.BackColor = System.Drawing.SystemColors.Control
        Me.F10.ImageList = Me.ImageList
        Me.F10.Location = New System.Drawing.Point(544, -1)
        Me.F10.Name = "F10"
        Me.F10.Size = New System.Drawing.Size(50, 52)
        Me.F10.TabIndex = 58
        Me.F10.TabStop = False
        Me.F10.Text = "(F10)"
        Me.F10.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.F10.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.F10.UseVisualStyleBackColor = False
        '
        'F9
        '
        Me.F9.AutoEllipsis = True
        Me.F9.BackColor = System.Drawing.SystemColors.Control
        Me.F9.ImageList = Me.ImageList
        Me.F9.Location = New System.Drawing.Point(488, -1)
        Me.F9.Name = "F9"
        Me.F9.Size = New System.Drawing.Size(50, 52)
        Me.F9.TabIndex = 57
        Me.F9.TabStop = False
        Me.F9.Text = "(F9)"
        Me.F9.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.F9.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.F9.UseVisualStyleBackColor = False
        '
        'F8
        '
        Me.F8.AutoEllipsis = True
        Me.F8.BackColor = System.Drawing.SystemColors.Control
        Me.F8.ImageList = Me.ImageList
        Me.F8.Location = New System.Drawing.Point(417, -1)
        Me.F8.Name = "F8"
        Me.F8.Size = New System.Drawing.Size(50, 52)
        Me.F8.TabIndex = 56
        Me.F8.TabStop = False
        Me.F8.Text = "(F8)"
        Me.F8.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.F8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.F8.UseVisualStyleBackColor = False
        '
        'F7
        '
        Me.F7.AutoEllipsis = True
        Me.F7.BackColor = System.Drawing.SystemColors.Control
        Me.F7.ImageList = Me.ImageList
        Me.F7.Location = New System.Drawing.Point(361, -1)
        Me.F7.Name = "F7"
        Me.F7.Size = New System.Drawing.Size(50, 52)
        Me.F7.TabIndex = 55
        Me.F7.TabStop = False
        Me.F7.Text = "(F7)"
        Me.F7.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.F7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.F7.UseVisualStyleBackColor = False
        '
        'F6
        '
        Me.F6.AutoEllipsis = True
        Me.F6.BackColor = System.Drawing.SystemColors.Control
        Me.F6.ImageKey = "(なし)"
        Me.F6.ImageList = Me.ImageList
        Me.F6.Location = New System.Drawing.Point(305, -1)
        Me.F6.Name = "F6"
        Me.F6.Size = New System.Drawing.Size(50, 52)
        Me.F6.TabIndex = 54
        Me.F6.TabStop = False
        Me.F6.Text = "(F6)"
        Me.F6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.F6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.F6.UseVisualStyleBackColor = False
        '
        'F5
        '
        Me.F5.AutoEllipsis = True
        Me.F5.BackColor = System.Drawing.SystemColors.Control
        Me.F5.ImageKey = "(なし)"
        Me.F5.ImageList = Me.ImageList
        Me.F5.Location = New System.Drawing.Point(249, -1)
        Me.F5.Name = "F5"
        Me.F5.Size = New System.Drawing.Size(50, 52)
        Me.F5.TabIndex = 53
        Me.F5.TabStop = False
        Me.F5.Text = "(F5)"
        Me.F5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.F5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.F5.UseVisualStyleBackColor = False
        '
        'F4
        '
        Me.F4.AutoEllipsis = True
        Me.F4.BackColor = System.Drawing.SystemColors.Control
        Me.F4.ImageKey = "(なし)"
        Me.F4.ImageList = Me.ImageList
        Me.F4.Location = New System.Drawing.Point(177, -1)
        Me.F4.Name = "F4"
        Me.F4.Size = New System.Drawing.Size(50, 52)
        Me.F4.TabIndex = 52
        Me.F4.TabStop = False
        Me.F4.Text = "(F4)"
        Me.F4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.F4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.F4.UseVisualStyleBackColor = False
        '
        'F3
        '
        Me.F3.AutoEllipsis = True
        Me.F3.BackColor = System.Drawing.SystemColors.Control
        Me.F3.ImageKey = "(なし)"
        Me.F3.ImageList = Me.ImageList
        Me.F3.Location = New System.Drawing.Point(121, -1)
        Me.F3.Name = "F3"
        Me.F3.Size = New System.Drawing.Size(50, 52)
        Me.F3.TabIndex = 51
        Me.F3.TabStop = False
        Me.F3.Text = "(F3)"
        Me.F3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.F3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.F3.UseVisualStyleBackColor = False
        '
        'F2
        '
        Me.F2.AutoEllipsis = True
        Me.F2.BackColor = System.Drawing.SystemColors.Control
        Me.F2.ImageKey = "(なし)"
        Me.F2.ImageList = Me.ImageList
        Me.F2.Location = New System.Drawing.Point(65, -1)
        Me.F2.Name = "F2"
        Me.F2.Size = New System.Drawing.Size(50, 52)
        Me.F2.TabIndex = 50
        Me.F2.TabStop = False
        Me.F2.Text = "(F2)"
        Me.F2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.F2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.F2.UseVisualStyleBackColor = False
        '
        'F1
        '
        Me.F1.AutoEllipsis = True
        Me.F1.BackColor = System.Drawing.SystemColors.Control
        Me.F1.ImageKey = "(なし)"
        Me.F1.ImageList = Me.ImageList
        Me.F1.Location = New System.Drawing.Point(9, -1)
        Me.F1.Name = "F1"
        Me.F1.Size = New System.Drawing.Size(50, 52)
        Me.F1.TabIndex = 49
        Me.F1.TabStop = False
        Me.F1.Text = "(F1)"
        Me.F1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.F1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.F1.UseVisualStyleBackColor = False
        '
        'sbar
        '
        Me.sbar.BackColor = System.Drawing.SystemColors.Info
        Me.sbar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sbar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.sbar.Location = New System.Drawing.Point(0, 243)
        Me.sbar.Name = "sbar"
        Me.sbar.Size = New System.Drawing.Size(740, 20)
        Me.sbar.TabIndex = 62
        Me.sbar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(740, 317)
        Me.Controls.Add(Me.sbar)
        Me.Controls.Add(Me.FNC)
        Me.KeyPreview = True
        Me.Name = "frmBase"
        Me.Text = "frmBase"
        Me.FNC.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents FNC As System.Windows.Forms.Panel
    Friend WithEvents sbar As System.Windows.Forms.Label
    Protected Friend WithEvents F12 As System.Windows.Forms.Button
    Protected Friend WithEvents F11 As System.Windows.Forms.Button
    Protected Friend WithEvents F10 As System.Windows.Forms.Button
    Protected Friend WithEvents F9 As System.Windows.Forms.Button
    Protected Friend WithEvents F8 As System.Windows.Forms.Button
    Protected Friend WithEvents F7 As System.Windows.Forms.Button
    Protected Friend WithEvents F6 As System.Windows.Forms.Button
    Protected Friend WithEvents F5 As System.Windows.Forms.Button
    Protected Friend WithEvents F4 As System.Windows.Forms.Button
    Protected Friend WithEvents F3 As System.Windows.Forms.Button
    Protected Friend WithEvents F2 As System.Windows.Forms.Button
    Protected Friend WithEvents F1 As System.Windows.Forms.Button
End Class
