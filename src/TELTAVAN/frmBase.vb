''' <summary>
''' Moves focus between controls from the keyboard. KeyDown picks the next or previous control by
''' the active control's type name, and KeyPress marks the Enter character handled.
''' </summary>
Public Class frmBase

    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' Matches the exact runtime type name, so a subclass under another name matches no case;
        ' with no active control nothing happens.
        Select Case ActiveControl?.GetType().Name    'コントロール名取得 """""で比較はうまくいかない事がある
            ' Arrow keys stay with these controls; only Enter advances.
            Case "ListBox", "CheckedListBox", "ComboBox", "ListView", "MonthCalendar"
                If e.KeyCode = Keys.Enter Then
                    Call SelectNextControl(ActiveControl, True, True, True, True)
                End If
            Case "IgTxt", "IgNum", "DateTimePicker", "ExTextBox"
                Select Case e.KeyCode
                    Case Keys.Enter, Keys.Down  'Enterキー、下矢印キー
                        Call SelectNextControl(ActiveControl, True, True, True, True)
                    Case Keys.Up    '上矢印キー
                        Call SelectNextControl(ActiveControl, False, True, True, True)
                End Select
        End Select

    End Sub

    Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then e.Handled = True  '入力されたキーが「Enter」であれば、無効にする
    End Sub

End Class
