' Maintains the single company-information record (CF_CD = 1) in table CF through an ADO
' recordset. On load, the form restores its saved position and size and hooks an Enter handler
' onto every input control. It then fills the controls if the record exists (modify mode) and
' otherwise leaves them blank (register mode). F12 saves the record and F1 closes the form, with
' each save or delete run in its own transaction that rolls back on error.
Option Strict Off
Option Explicit On
Imports ADODB

Public Class frmCfMnt
    Inherits TELTAVAN.frmBase
	'-共通エリア----------------------------------
	Dim ipos As String 'NowIDposition
	''' <summary>
	''' jobtype holds the mode shown in the title: 0 = register, 1 = modify, 2 = delete.
	''' </summary>
	Dim mpos As Short 'Savempos
	Dim jobtype As Short
    ''' <summary>
    ''' datFRM is passed to the routines that read and write the form's saved position and size.
    ''' </summary>
    Dim datFRM As ADODB.Recordset
	'マスターファイル定義
    Dim datCF As ADODB.Recordset

	'**************************************************************
	'	共通ファンクションキーイベント
	'**************************************************************
    Private Sub Fnc_Job(ByVal Fnc_name As String)
        Select Case Fnc_name
            Case "F1" '終了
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
                cmdUpdate_Click()
        End Select
    End Sub

	Private Sub Fnc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles F1.Click, F3.Click, F4.Click, F5.Click, F6.Click, F7.Click, F8.Click, F9.Click, F10.Click, F11.Click, F12.Click, F2.Click
		Fnc_Job(sender.Name)
	End Sub

	''' <summary>
	''' Function keys fire the job only when the matching button inside the "FNC" container is
	''' enabled, so a disabled key behaves like a disabled button.
	''' </summary>
	Private Sub Fnc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Select Case e.KeyCode
			Case Keys.Pause 'PauseBreake　処理中断
				Me.Location = New System.Drawing.Point(0, 0)
			Case Keys.F1 To Keys.F12 'Function
				If Me.Controls("FNC").Controls(e.KeyCode.ToString).Enabled = True Then
					Fnc_Job(e.KeyCode.ToString)
				End If
		End Select
	End Sub

	'**************************************************************
	'	ツールバー設定処理
	'**************************************************************
	Private Sub toolbar_clr()
		fkey_clr(1, 12)
	End Sub

	Private Sub toolbar_set(ByRef no As Short, ByRef titol As String, ByRef imageno As Short, ByRef msg As String)
		' Callers pass a 1-based image number and the button takes a 0-based ImageIndex, so image
		' 7 becomes index 6.
		fkey_set(no, titol, imageno - 1)
	End Sub

	Private Sub fkey_clr(ByRef sno As Short, ByRef eno As Short)
		Dim i As Short
		For i = sno To eno
			CType(Me.Controls("FNC").Controls("F" & i), System.Windows.Forms.Button).Enabled = False
			CType(Me.Controls("FNC").Controls("F" & i), System.Windows.Forms.Button).Text = "(F" & i & ")"
			' An ImageIndex of -1 leaves the button without an image.
			CType(Me.Controls("FNC").Controls("F" & i), System.Windows.Forms.Button).ImageIndex = -1
		Next i
	End Sub

	Private Sub fkey_set(ByRef no As Short, ByRef titol As String, ByRef imageno As Short)
		CType(Me.Controls("FNC").Controls("F" & no), System.Windows.Forms.Button).Enabled = True
		CType(Me.Controls("FNC").Controls("F" & no), System.Windows.Forms.Button).Text = titol & vbLf & "(F" & no & ")"
		CType(Me.Controls("FNC").Controls("F" & no), System.Windows.Forms.Button).ImageIndex = imageno
	End Sub

	Private Sub jobtype_set()
		Dim msg As String
		msg = "自社情報【"
		Select Case jobtype
			Case 0
				msg = msg & "登録"
			Case 1
				msg = msg & "修正"
			Case 2
				msg = msg & "削除"
		End Select
		Me.Text = msg & "モード】"
	End Sub

	'**************************************************************
	'	EnterイベントSet
	'**************************************************************

	Private Sub xdata_Enter_set(ByRef Cdata As System.Windows.Forms.Control.ControlCollection)
		Dim xname As String
		Dim i As Short
		' The loop counts from 1 to Count and indexes with i - 1, so it visits controls 0 through
		' Count - 1.
		For i = 1 To Cdata.Count
			xname = Cdata(i - 1).GetType.Name
			' Matching is on the exact runtime type name, so a control whose class name is not
			' listed gets no Enter handler. Panels, TabControls and TabPages are searched
			' recursively instead.
			Select Case xname
				Case "Panel", "TabControl", "TabPage"
					xdata_Enter_set(Cdata(i - 1).Controls)
				Case "ComboBox", "ListBox", "IgTxt", "IgNum", "ExTextBox", "TextBox", "DateTimePicker", "CheckBox", "DataGridView"
					AddHandler Cdata(i - 1).Enter, AddressOf xdata_Enter
				Case Else
			End Select
		Next i
	End Sub

	'**************************************************************
	'	メインルーチン
	'**************************************************************

    Private Sub frm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim fLeft As Single
        Dim fTop As Single
        Dim fWidth As Single
        Dim fHeight As Single

        Call krfrm_ado_pos_read(datFRM, SQL_USER_NAME, Me.Name, fLeft, fTop, fWidth, fHeight)
        ' A stored value of zero means nothing was saved, so the designer's location or size is
        ' kept.
        If fLeft <> 0 Or fTop <> 0 Then Me.Location = New System.Drawing.Point(fLeft, fTop)
        If fWidth <> 0 Or fHeight <> 0 Then Me.Size = New System.Drawing.Size(fWidth, fHeight)

        '-イベント設定-----------------------------------------------
        xdata_Enter_set(Pdata.Controls)

        ' crt_clr runs before the lookup so the controls start empty and the mode starts as
        ' register.
        Call crt_clr()

        '-共通ファイルオープン---------------------------------------
        If cf_select(datCF, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, 1) = 0 Then
            Call ftoc()
            jobtype = 1
            Call jobtype_set()
        Else
            jobtype = 0
        End If
        Call ado_close(datCF)

    End Sub

    Private Sub frm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The bounds are saved only in the Normal state, so a minimized or maximized size is never
        ' stored.
        If WindowState = System.Windows.Forms.FormWindowState.Normal Then
            Call krfrm_ado_pos_write(datFRM, SQL_USER_NAME, Me.Name, Me.Location.X, Me.Location.Y, Me.Size.Width, Me.Size.Height)
        End If
        Me.Dispose()
    End Sub

	Private Sub cmdClose_click()
		Me.Close()
	End Sub

	Private Sub crt_clr()
		Call panel_clr(Pdata)
		jobtype = 0
		jobtype_set()
	End Sub

	Private Sub cmdDelete_Click()
		jobtype = 2
		jobtype_set()
		' On Cancel, the title is switched back to modify mode, because a delete is only offered
		' for an existing record.
		Select Case MsgBox("データを削除しますか？", MsgBoxStyle.OkCancel, "削除確認")
			Case MsgBoxResult.Cancel '[キャンセル]をクリック
				jobtype = 1
				jobtype_set()
				Exit Sub
		End Select

		'-共通登録--------------------------------------------------
		On Error GoTo DBERR

		data_Connection.BeginTrans()
		' The DELETE statement is run through ado_open inside the transaction, and the recordset
		' is closed before the commit.
		Call ado_open(datCF, "delete from CF where CF_CD=1", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
		Call ado_close(datCF)
		data_Connection.CommitTrans()

		cmdClose_click()

		Exit Sub
DBERR:
		Call ado_close(datCF)
		data_Connection.RollbackTrans()
		MsgBox(Err.Description & "ロールバックされました/内容は変更されていません", MsgBoxStyle.OkOnly, "データ削除エラー")

	End Sub

	Private Sub cmdUpdate_Click()
		Select Case MsgBox("登録してよろしいですか", MsgBoxStyle.OkCancel, "登録確認")
			Case MsgBoxResult.Cancel '[キャンセル]をクリック
				Exit Sub
		End Select
		'-共通登録--------------------------------------------------
		On Error GoTo DBERR

		data_Connection.BeginTrans()
		' cf_select positions datCF on record 1. A nonzero return means no such record exists, so
		' AddNew creates one before the fields are written.
		If cf_select(datCF, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, 1) <> 0 Then datCF.AddNew()
		Call ctof()
		datCF.Update()
		Call ado_close(datCF)
		data_Connection.CommitTrans()
		' The form closes only after a successful commit. After a rollback it stays open with the
		' user's input intact.
		cmdClose_click()

		Exit Sub
DBERR:
		Call ado_close(datCF)
		data_Connection.RollbackTrans()
		MsgBox(Err.Description & "ロールバックされました/内容は変更されていません", MsgBoxStyle.OkOnly, "データ登録エラー")
	End Sub

	Private Sub ftoc()
		' Errors while copying fields to controls are ignored, so a bad field leaves that control
		' unfilled and the load continues.
		On Error Resume Next
		Call frm_ftoc(datCF, Pdata.Controls)
	End Sub

	Private Sub ctof()
		' An error in copying the controls to fields goes to cmdUpdate_Click, which rolls the save
		' back.
		' CF_CD is always 1, which keeps this a single-record table and matches the key used by
		' load and delete.
		datCF.Fields("CF_CD").Value = 1
		Call frm_ctof(datCF, Pdata.Controls)
	End Sub

    Private Sub xdata_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' ipos records the name of the control that last received focus.
        ipos = eventSender.Name

        ' Each time focus enters a control, the toolbar is reset so that only F1 (stop) and F12
        ' (register) are enabled.
        Call toolbar_clr()
        Call toolbar_set(1, "中止", 1, Me.Text & "を中止します")
        Call toolbar_set(12, "登録", 7, Me.Text & "データを登録します")
    End Sub

End Class
