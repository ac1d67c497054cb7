<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBaseWin
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために Dispose をオーバーライドします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBaseWin))
        Me.xnm5 = New System.Windows.Forms.Label
        Me.xtxt4 = New System.Windows.Forms.TextBox
        Me.xnm4 = New System.Windows.Forms.Label
        Me.xtxt3 = New System.Windows.Forms.TextBox
        Me.xnm3 = New System.Windows.Forms.Label
        Me.xtxt2 = New System.Windows.Forms.TextBox
        Me.xnm2 = New System.Windows.Forms.Label
        Me.xtxt1 = New System.Windows.Forms.TextBox
        Me.xnm1 = New System.Windows.Forms.Label
        Me.xtxt5 = New System.Windows.Forms.TextBox
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.xb1 = New System.Windows.Forms.ToolStripButton
        Me.xb2 = New System.Windows.Forms.ToolStripButton
        Me.xb3 = New System.Windows.Forms.ToolStripButton
        Me.xtxt6 = New System.Windows.Forms.TextBox
        Me.xnm6 = New System.Windows.Forms.Label
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.xlist = New System.Windows.Forms.ListView
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'xnm5
        '
        Me.xnm5.BackColor = System.Drawing.SystemColors.ControlDark
        Me.xnm5.Location = New System.Drawing.Point(352, 0)
        Me.xnm5.Name = "xnm5"
        Me.xnm5.Size = New System.Drawing.Size(80, 18)
        Me.xnm5.TabIndex = 8
        Me.xnm5.Text = "Label1"
        Me.xnm5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'xtxt4
        '
        Me.xtxt4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xtxt4.Location = New System.Drawing.Point(264, 18)
        Me.xtxt4.Name = "xtxt4"
        Me.xtxt4.Size = New System.Drawing.Size(80, 19)
        Me.xtxt4.TabIndex = 3
        '
        'xnm4
        '
        Me.xnm4.BackColor = System.Drawing.SystemColors.ControlDark
        Me.xnm4.Location = New System.Drawing.Point(264, 0)
        Me.xnm4.Name = "xnm4"
        Me.xnm4.Size = New System.Drawing.Size(80, 18)
        Me.xnm4.TabIndex = 6
        Me.xnm4.Text = "Label1"
        Me.xnm4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'xtxt3
        '
        Me.xtxt3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xtxt3.Location = New System.Drawing.Point(176, 18)
        Me.xtxt3.Name = "xtxt3"
        Me.xtxt3.Size = New System.Drawing.Size(80, 19)
        Me.xtxt3.TabIndex = 2
        '
        'xnm3
        '
        Me.xnm3.BackColor = System.Drawing.SystemColors.ControlDark
        Me.xnm3.Location = New System.Drawing.Point(176, 0)
        Me.xnm3.Name = "xnm3"
        Me.xnm3.Size = New System.Drawing.Size(80, 18)
        Me.xnm3.TabIndex = 4
        Me.xnm3.Text = "Label1"
        Me.xnm3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'xtxt2
        '
        Me.xtxt2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xtxt2.Location = New System.Drawing.Point(88, 18)
        Me.xtxt2.Name = "xtxt2"
        Me.xtxt2.Size = New System.Drawing.Size(80, 19)
        Me.xtxt2.TabIndex = 1
        '
        'xnm2
        '
        Me.xnm2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.xnm2.Location = New System.Drawing.Point(88, 0)
        Me.xnm2.Name = "xnm2"
        Me.xnm2.Size = New System.Drawing.Size(80, 18)
        Me.xnm2.TabIndex = 2
        Me.xnm2.Text = "Label1"
        Me.xnm2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'xtxt1
        '
        Me.xtxt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xtxt1.Location = New System.Drawing.Point(0, 18)
        Me.xtxt1.Name = "xtxt1"
        Me.xtxt1.Size = New System.Drawing.Size(80, 19)
        Me.xtxt1.TabIndex = 0
        '
        'xnm1
        '
        Me.xnm1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.xnm1.Location = New System.Drawing.Point(0, 0)
        Me.xnm1.Name = "xnm1"
        Me.xnm1.Size = New System.Drawing.Size(80, 18)
        Me.xnm1.TabIndex = 0
        Me.xnm1.Text = "Label1"
        Me.xnm1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'xtxt5
        '
        Me.xtxt5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xtxt5.Location = New System.Drawing.Point(352, 18)
        Me.xtxt5.Name = "xtxt5"
        Me.xtxt5.Size = New System.Drawing.Size(80, 19)
        Me.xtxt5.TabIndex = 4
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.ToolStrip1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.xtxt6)
        Me.SplitContainer2.Panel2.Controls.Add(Me.xnm6)
        Me.SplitContainer2.Panel2.Controls.Add(Me.xtxt5)
        Me.SplitContainer2.Panel2.Controls.Add(Me.xnm5)
        Me.SplitContainer2.Panel2.Controls.Add(Me.xtxt4)
        Me.SplitContainer2.Panel2.Controls.Add(Me.xnm4)
        Me.SplitContainer2.Panel2.Controls.Add(Me.xtxt3)
        Me.SplitContainer2.Panel2.Controls.Add(Me.xnm3)
        Me.SplitContainer2.Panel2.Controls.Add(Me.xtxt2)
        Me.SplitContainer2.Panel2.Controls.Add(Me.xnm2)
        Me.SplitContainer2.Panel2.Controls.Add(Me.xtxt1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.xnm1)
        Me.SplitContainer2.Size = New System.Drawing.Size(752, 37)
        Me.SplitContainer2.SplitterDistance = 207
        Me.SplitContainer2.TabIndex = 3
        Me.SplitContainer2.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.xb1, Me.xb2, Me.xb3})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(207, 37)
        Me.ToolStrip1.TabIndex = 10
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'xb1
        '
        Me.xb1.Image = CType(resources.GetObject("xb1.Image"), System.Drawing.Image)
        Me.xb1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.xb1.Name = "xb1"
        Me.xb1.Size = New System.Drawing.Size(60, 34)
        Me.xb1.Text = "終了(F1)"
        Me.xb1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'xb2
        '
        Me.xb2.Image = CType(resources.GetObject("xb2.Image"), System.Drawing.Image)
        Me.xb2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.xb2.Name = "xb2"
        Me.xb2.Size = New System.Drawing.Size(60, 34)
        Me.xb2.Text = "検索(F4)"
        Me.xb2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'xb3
        '
        Me.xb3.Image = CType(resources.GetObject("xb3.Image"), System.Drawing.Image)
        Me.xb3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.xb3.Name = "xb3"
        Me.xb3.Size = New System.Drawing.Size(67, 34)
        Me.xb3.Text = "確定(F12)"
        Me.xb3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'xtxt6
        '
        Me.xtxt6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xtxt6.Location = New System.Drawing.Point(440, 18)
        Me.xtxt6.Name = "xtxt6"
        Me.xtxt6.Size = New System.Drawing.Size(80, 19)
        Me.xtxt6.TabIndex = 5
        '
        'xnm6
        '
        Me.xnm6.BackColor = System.Drawing.SystemColors.ControlDark
        Me.xnm6.Location = New System.Drawing.Point(440, 0)
        Me.xnm6.Name = "xnm6"
        Me.xnm6.Size = New System.Drawing.Size(80, 18)
        Me.xnm6.TabIndex = 10
        Me.xnm6.Text = "Label1"
        Me.xnm6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.xlist)
        Me.SplitContainer1.Size = New System.Drawing.Size(752, 394)
        Me.SplitContainer1.SplitterDistance = 37
        Me.SplitContainer1.TabIndex = 3
        Me.SplitContainer1.TabStop = False
        '
        'xlist
        '
        Me.xlist.Dock = System.Windows.Forms.DockStyle.Fill
        Me.xlist.FullRowSelect = True
        Me.xlist.GridLines = True
        Me.xlist.Location = New System.Drawing.Point(0, 0)
        Me.xlist.MultiSelect = False
        Me.xlist.Name = "xlist"
        Me.xlist.Scrollable = False
        Me.xlist.Size = New System.Drawing.Size(752, 353)
        Me.xlist.TabIndex = 6
        Me.xlist.UseCompatibleStateImageBehavior = False
        Me.xlist.View = System.Windows.Forms.View.Details
        '
        'frmBaseWin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(752, 394)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(558, 120)
        Me.Name = "frmBaseWin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmBaseWin"
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        Me.SplitContainer2.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents xnm5 As System.Windows.Forms.Label
    Protected WithEvents xtxt4 As System.Windows.Forms.TextBox
    Protected WithEvents xnm4 As System.Windows.Forms.Label
    Protected WithEvents xtxt3 As System.Windows.Forms.TextBox
    Protected WithEvents xnm3 As System.Windows.Forms.Label
    Protected WithEvents xtxt2 As System.Windows.Forms.TextBox
    Protected WithEvents xnm2 As System.Windows.Forms.Label
    Protected WithEvents xtxt1 As System.Windows.Forms.TextBox
    Protected WithEvents xnm1 As System.Windows.Forms.Label
    Protected WithEvents xtxt5 As System.Windows.Forms.TextBox
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents xb1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents xb2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents xb3 As System.Windows.Forms.ToolStripButton
    Protected WithEvents xtxt6 As System.Windows.Forms.TextBox
    Protected WithEvents xnm6 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Protected WithEvents xlist As System.Windows.Forms.ListView
End Class
