<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJiveView
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents xb1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents xb2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents JiveViewCtrl1 As DocumentViewerInterop.DocumentViewerControl
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJiveView))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.xb1 = New System.Windows.Forms.ToolStripButton
        Me.xb2 = New System.Windows.Forms.ToolStripButton
        Me.JiveViewCtrl1 = New DocumentViewerInterop.DocumentViewerControl
        Me.ToolStrip1.SuspendLayout()
        CType(Me.JiveViewCtrl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.xb1, Me.xb2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(594, 25)
        Me.ToolStrip1.TabIndex = 66
        Me.ToolStrip1.TabStop = True
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'xb1
        '
        Me.xb1.Image = CType(resources.GetObject("xb1.Image"), System.Drawing.Image)
        Me.xb1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.xb1.Name = "xb1"
        Me.xb1.Size = New System.Drawing.Size(76, 22)
        Me.xb1.Text = "終了(F1)"
        '
        'xb2
        '
        Me.xb2.Image = CType(resources.GetObject("xb2.Image"), System.Drawing.Image)
        Me.xb2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.xb2.Name = "xb2"
        Me.xb2.Size = New System.Drawing.Size(83, 22)
        Me.xb2.Text = "印刷(F12)"
        Me.xb2.ToolTipText = "印刷(F12)"
        '
        'JiveViewCtrl1
        '
        Me.JiveViewCtrl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JiveViewCtrl1.Enabled = True
        Me.JiveViewCtrl1.Location = New System.Drawing.Point(0, 25)
        Me.JiveViewCtrl1.Name = "JiveViewCtrl1"
        Me.JiveViewCtrl1.OcxState = CType(resources.GetObject("JiveViewCtrl1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.JiveViewCtrl1.Size = New System.Drawing.Size(594, 435)
        Me.JiveViewCtrl1.TabIndex = 67
        '
        'frmJiveView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(594, 460)
        Me.Controls.Add(Me.JiveViewCtrl1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmJiveView"
        Me.Text = "frmJiveView"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.JiveViewCtrl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
