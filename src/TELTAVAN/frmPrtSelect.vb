''' <summary>
''' A modal dialog for choosing a printer and editing X position, Y position and scale values.
''' prt_job fills the fields, shows the form with ShowDialog, and copies the edited values back
''' through its ByRef parameters only when rtnkbn is 1. Clicking an F-key button or pressing the
''' matching key goes through Fnc_Job: F1 ends the dialog without confirming, and F12 sets rtnkbn to
''' 1 before ending it. Load disables all twelve F-key buttons and re-enables only F1 and F12, so
''' the other keys do nothing.
''' </summary>
Public Class frmPrtSelect
#Region "コマンドボタン動作"
    Private Sub Fnc_Job(ByVal Fnc_name As String)
        Select Case Fnc_name
            Case "F1"
                cmdClose_click()
        Case "F2"
        Case "F3"
        Case "F4"
        Case "F5"
        Case "F6"
        Case "F7"
        Case "F8"
        Case "F9"
        Case "F10"
        Case "F11"
			Case "F12"
				cmdSelect_Click()
		End Select
	End Sub
	Private Sub Fnc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
	 Handles F1.Click, F2.Click, F3.Click, F4.Click, F5.Click, F6.Click, F7.Click, F8.Click, F9.Click, _
	 F10.Click, F11.Click, F12.Click
		' sender.Name is the button's name, "F1" to "F12", which matches the cases in Fnc_Job.
		Call Fnc_Job(sender.Name)
	End Sub

	Private Sub Fnc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Select Case e.KeyCode
			Case Keys.F1 To Keys.F12
				' KeyCode.ToString gives "F1" to "F12", used both to find the button inside "FNC"
				' and as the job name, so keys whose buttons are disabled are ignored.
				If Controls("FNC").Controls(e.KeyCode.ToString).Enabled Then Fnc_Job(e.KeyCode.ToString)
			Case Keys.Pause
		Me.Location = New Point(0, 0)
		End Select
	End Sub

	Private Sub toolbar_clr()
		Call fkey_clr(1, 12)
	End Sub

    Private Sub toolbar_set(ByRef no As Short, ByRef titol As String, ByRef imageno As Short, ByRef msg As String)
        ' The one-based image number becomes a zero-based ImageIndex, so 3 becomes 2.
        Call fkey_set(no, titol, imageno - 1)
	End Sub
#End Region


	Private Sub fkey_clr(ByRef sno As Short, ByRef eno As Short)

		Dim i As Short
		For i = sno To eno
			CType(Controls("FNC").Controls("F" & i), Button).Enabled = False
			CType(Controls("FNC").Controls("F" & i), Button).Text = "(F" & i & ")"
			CType(Controls("FNC").Controls("F" & i), Button).ImageIndex = -1
		Next i

	End Sub

    Private Sub fkey_set(ByRef no As Short, ByRef titol As String, ByRef imageno As Short)
        CType(Controls("FNC").Controls("F" & no), Button).Enabled = True
        ' Chr(10) puts the title above the key label, giving two lines.
        CType(Controls("FNC").Controls("F" & no), Button).Text = titol & Chr(10) & "(F" & no & ")"
        CType(Controls("FNC").Controls("F" & no), Button).ImageIndex = imageno
	End Sub

	'印字指定
    Public Function prt_job(ByRef prtname As String, ByRef xsuu As Integer, ByRef ysuu As Integer, ByRef scalesuu As Integer)
        '復帰コードセット
        xprt.Text = prtname
        ' Numbers are zero-padded, so 42 shows as "00042"; the scale uses three digits.
        xxpos.Text = Format(xsuu, "00000")
        xypos.Text = Format(ysuu, "00000")
		xscale.Text = Format(scalesuu, "000")
		' Cleared before showing, so any exit other than F12 returns 0.
		rtnkbn = 0
		' ShowDialog returns once cmdClose_click ends the dialog; the values below are read back
		' only when the user confirmed.
		Me.ShowDialog()
        '戻り値 
        If rtnkbn = 1 Then
            prtname = xprt.Text
            xsuu = suu_set(xxpos.Text)
            ysuu = suu_set(xypos.Text)
            scalesuu = suu_set(xscale.Text)
        End If
        ' Returns 1 when confirmed, otherwise 0.
        prt_job = rtnkbn
        Me.Close()
        Me.Dispose()

    End Function
    Dim rtnkbn '選択は１
	'フォームロード
	Private Sub frmWin_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		rtnkbn = 0
		Call toolbar_clr()
		Call toolbar_set(1, "終了", 1, Me.Text & "を終了します")
		Call toolbar_set(12, "実行", 3, Me.Text & "を実行します")
	End Sub

	'フォームの×ボタンでのクローズを抑止
	Private Sub frmWin_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		' Every close, including the title-bar button, ends up in the same DialogResult assignment
		' as F1.
		Call cmdClose_click()
	End Sub

	Private Sub cmdSelect_Click()
		' Set before closing, so prt_job reads 1 once ShowDialog returns.
		rtnkbn = 1
		Call cmdClose_click()
	End Sub
	Private Sub cmdClose_click()
		' The dialog ends through its result: under Mono, hiding it leaves the calling window disabled.
		Me.DialogResult = DialogResult.Cancel
	End Sub

	Private Sub xprt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xprt.Click
		' The print dialog opens on the current name, and the field then takes whatever
		' PrinterName holds afterwards.
		PrintDialog1.PrinterSettings.PrinterName = xprt.Text
		PrintDialog1.ShowDialog()
		xprt.Text = PrintDialog1.PrinterSettings.PrinterName
		xxpos.Focus()
	End Sub

End Class
