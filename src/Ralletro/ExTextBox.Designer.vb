Option Strict On

Partial Class ExTextBox
    Inherits System.Windows.Forms.TextBox

    Protected Overrides Sub Dispose(ByVal bDisposing As Boolean)
        If bDisposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(bDisposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container

        ' オリジナルのプロパティを初期化
        _Format = ""
        _PermDefine = ""
        _Perm = ""

    End Sub

End Class
