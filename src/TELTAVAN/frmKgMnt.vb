' Maintains rows of the KG table, whose code KG_CD is formatted as seven digits. The user enters a
' code in the key panel (Pkey) with Enter, or picks one in the F4 search window, and rec_set
' either loads the row for editing or leaves the form ready for a new one, then unlocks the data
' panel (Pdata). Function-key clicks and F1–F12 key presses both go through Fnc_Job. Each field's
' Enter handler relabels and enables only the keys that apply to that field. Saves and deletes run
' in a transaction on data_Connection, and crt_clr returns the form to key entry afterwards.
Option Strict Off
Option Explicit On
Public Class frmKgMnt
    Inherits frmBase
    '工事登録

    Dim ipos As String
    Dim mpos As Short
    ''' <summary>
    ''' Mode shown in the caption: 0 register, 1 edit, 2 delete. xdata_Enter offers F2, F3 and F8
    ''' only when this is not 0.
    ''' </summary>
    Dim jobtype As Short
    Dim datFRM As ADODB.Recordset
    ''' <summary>
    ''' One recordset shared by navigation, loading, saving and deleting. Each method opens and
    ''' closes it itself, and ftoc and ctof work on its current row, so they must run while it is
    ''' open.
    ''' </summary>
    Dim datKG As ADODB.Recordset

    '-----------------------------------------------------------------------
    'ファンクション項目
    '-----------------------------------------------------------------------
    Private Sub Fnc_Job(ByVal Fnc_name As String)
        Select Case Fnc_name
            Case "F1"
                ' On the key field F1 closes the form; in the data area it discards the edit and
                ' returns to key entry.
                Select Case ipos
                    Case "KG_CD"
                        Call cmdClose_click()

                    Case Else
                        Call crt_clr()
                        KG_CD.Focus()
                        jobtype = 0
                        Call jobtype_set()
                End Select

            Case "F2"
                Call cmdPrevious_Click()

            Case "F3"
                Call cmdNext_Click()

            Case "F4"
                Select Case ipos
                    Case "KG_CD"
                        Call kg_sarch()
                End Select

            Case "F5" '没

            Case "F6"

            Case "F7"

            Case "F8"
                Call cmdDelete_Click()

            Case "F9"

            Case "F10"

            Case "F11"

            Case "F12"
                Call cmdUpdate_Click()
        End Select
    End Sub
    Private Sub Fnc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles F1.Click, F10.Click, F11.Click, F12.Click, F2.Click, F3.Click, F4.Click, F5.Click, F6.Click, F7.Click, F8.Click, F9.Click
        ' The button names F1..F12 match the strings Fnc_Job tests, and Option Strict Off permits
        ' the late-bound Name lookup.
        Call Fnc_Job(sender.Name)
    End Sub
    Private Sub Fnc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            ' The key name doubles as the button name, so a key whose button is disabled does
            ' nothing. Pause moves the form to the screen's top-left corner.
            Case Keys.F1 To Keys.F12
                If Me.Controls("FNC").Controls(e.KeyCode.ToString).Enabled Then
                    Call Fnc_Job(e.KeyCode.ToString)
                End If

            Case Keys.Pause
                Me.Location = New System.Drawing.Point(0, 0)
        End Select

    End Sub

    Private Sub toolbar_clr()
        Call fkey_clr(1, 12)
    End Sub
    Private Sub toolbar_set(ByRef no As Short, ByRef titol As String, ByRef imageno As Short, ByRef msg As String)
        ' The msg argument is not used. Image numbers here count from 1 and become a 0-based
        ' ImageIndex, so toolbar_set(12, "登録", 7, ...) sets ImageIndex 6.
        Call fkey_set(no, titol, imageno - 1)
    End Sub

    Private Sub fkey_clr(ByRef sno As Short, ByRef eno As Short)
        Dim i As Short
        For i = sno To eno
            ' ImageIndex -1 removes the image; each key in the range becomes disabled and is
            ' labeled only "(Fn)".
            CType(Controls("FNC").Controls("F" & i), Button).Enabled = False
            CType(Controls("FNC").Controls("F" & i), Button).Text = "(F" & i & ")"
            CType(Controls("FNC").Controls("F" & i), Button).ImageIndex = -1
        Next
    End Sub
    Private Sub fkey_set(ByRef no As Short, ByRef titol As String, ByRef imageno As Short)
        CType(Controls("FNC").Controls("F" & no), Button).Enabled = True
        ' vbLf places the caption on a line above the key label.
        CType(Controls("FNC").Controls("F" & no), Button).Text = titol & vbLf & "(F" & no & ")"
        CType(Controls("FNC").Controls("F" & no), Button).ImageIndex = imageno
    End Sub

    Private Sub jobtype_set()
        Dim jobmsg As String = "工事情報【"
        Select Case jobtype
            Case 0 : jobmsg = jobmsg & "登録"
            Case 1 : jobmsg = jobmsg & "修正"
            Case 2 : jobmsg = jobmsg & "削除"
        End Select
        Text = jobmsg & "モード】"
    End Sub

    Private Sub xdata_Enter_set(ByRef Cdata As Control.ControlCollection)
        Dim i As Short

        ' Recurses into Panel, TabControl and TabPage containers, and hooks xdata_Enter onto input
        ' controls. Type names are matched exactly, so a control type not in the list gets no
        ' handler. Only Pdata is passed in, so KG_CD keeps CD_Enter.
        For i = 1 To Cdata.Count
            Select Case Cdata.Item(i - 1).GetType.Name
                Case "Panel", "TabControl", "TabPage"
                    Call xdata_Enter_set(Cdata.Item(i - 1).Controls)

                Case "ComboBox", "ListBox", "IgTxt", "IgNum", "ExTextBox", "TextBox", _
                        "DateTimePicker", "CheckBox", "DataGridView"

                    AddHandler Cdata.Item(i - 1).Enter, AddressOf xdata_Enter
            End Select
        Next
    End Sub

    Private Sub frm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Top As Single
        Dim Left As Single
        Dim Width As Single
        Dim Height As Single

        '画面位置／サイズの復元
        Call krfrm_ado_pos_read(datFRM, SQL_USER_NAME, Me.Name, Left, Top, Width, Height)
        ' A stored zero is read as "nothing saved", so the designed position or size is kept in
        ' that case.
        If Left <> 0 Or Top <> 0 Then Me.Location = New System.Drawing.Point(Left, Top)
        If Width <> 0 Or Height <> 0 Then Me.Size = New System.Drawing.Size(Width, Height)

        ' Must run only once per load; a second call would attach xdata_Enter to each control
        ' again.
        Call xdata_Enter_set(Pdata.Controls)
        Call crt_clr()
    End Sub

    Private Sub frm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '画面位置／サイズの保存

        If Me.WindowState = FormWindowState.Normal Then
            ' Saved only in the Normal state, so maximized or minimized bounds never replace the
            ' stored ones.
            Call krfrm_ado_pos_write(datFRM, SQL_USER_NAME, Me.Name, Me.Location.X, Me.Location.Y, Me.Size.Width, Me.Size.Height)
        End If

        Me.Dispose()
    End Sub
    '-----------------------------------------------------------------------
    '   終了処理
    '   【引数】 なし
    '   【戻値】 なし
    '-----------------------------------------------------------------------
    Private Sub cmdClose_click()
        Me.Close()
    End Sub
    Private Sub cmdPrevious_Click()
        On Error GoTo DBERR

        ' Previous record: for code 12 the query reads KG_CD<0000012 ordered descending, so TOP 1
        ' is the nearest lower code. A return of 0 from ado_movefirst is taken as a row found;
        ' otherwise the form is left unchanged. jobtype and panel states are not touched.
        Call ado_open(datKG, "select TOP 1 * from KG where KG_CD<" & Format(suu_set(KG_CD.Text), "0000000") & " ORDER BY KG_CD DESC", CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        If ado_movefirst(datKG) = 0 Then
            Call ftoc()
            KG_NM.Focus()
        End If
        Call ado_close(datKG)
        Exit Sub

DBERR:
        Call ado_close(datKG)
        MsgBox(Err.Description)
    End Sub
    '-----------------------------------------------------------------------
    '   次レコード表示
    '   【引数】 なし
    '   【戻値】 なし
    '-----------------------------------------------------------------------
    Private Sub cmdNext_Click()
        On Error GoTo DBERR

        ' Mirror of cmdPrevious_Click: KG_CD>current in ascending order yields the nearest higher
        ' code.
        Call ado_open(datKG, "select TOP 1 * from KG where KG_CD>" & Format(suu_set(KG_CD.Text), "0000000") & " ORDER BY KG_CD ASC", CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        If ado_movefirst(datKG) = 0 Then
            Call ftoc()
            KG_NM.Focus()
        End If
        Call ado_close(datKG)
        Exit Sub

DBERR:
        Call ado_close(datKG)
        MsgBox(Err.Description)
    End Sub
    '------------------------------------------------------------------------------------------------
    '   ウィンドウ
    '------------------------------------------------------------------------------------------------
    Private Sub kg_sarch()
        Dim key_no As Long
        Dim w_top As Single, w_left As Single
        Dim w_width As Single, w_height As Single


        key_no = suu_set(KG_CD.Text)
        ' The search window's position is stored under its own key, Me.Name & ":KgWin". A result
        ' of 1 is treated as a selection, with key_no then holding the chosen code.
        Call krfrm_ado_pos_read(datFRM, SQL_USER_NAME, Me.Name & ":KgWin", w_left, w_top, w_width, w_height)
        If frmKgWin.win_job(w_left, w_top, w_width, w_height, key_no) = 1 Then
            KG_CD.Text = Format(key_no, "0000000")
            Call rec_set(suu_set(KG_CD.Text))
            KG_NM.Focus()
        End If
        Call krfrm_ado_pos_write(datFRM, SQL_USER_NAME, Me.Name & ":KgWin", w_left, w_top, w_width, w_height)

    End Sub

    Private Sub rec_set(ByRef cd As Long)
        ' A Long of 0 compares equal to Nothing, so a zero code returns without changing the form
        ' or the panels.
        If cd = Nothing Then Exit Sub
        Dim i As Short
        On Error GoTo DBERR

        ' kg_select returns 0 when the row exists and 9 when it does not. Any other value skips
        ' both branches and only toggles the panels. For a found row crt_clr runs before ftoc so
        ' that no field from an earlier record remains. For a missing code the typed code stays in
        ' KG_CD for a new row.
        i = kg_select(datKG, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly, cd)
        Select Case i
            Case 0 'レコードあり
                Call crt_clr()
                Call ftoc()
                Call ado_close(datKG)
                jobtype = 1 '修正
                Call jobtype_set()

            Case 9 '該当なし
                Call ado_close(datKG)
                jobtype = 0 '登録
                Call jobtype_set()
        End Select
        ' Locks the key panel so the code cannot change during editing; crt_clr reverses this.
        Pkey.Enabled = False
        Pdata.Enabled = True
        Exit Sub

DBERR:
        Call ado_close(datKG)
        MsgBox(Err.Description)
    End Sub
    Private Sub cmdDelete_Click()
        ' The caption shows delete mode while the confirmation is open. Cancel restores edit mode,
        ' the only mode in which F8 is offered.
        jobtype = 2 '削除
        Call jobtype_set()
        If MsgBox("データを削除しますか？", vbOKCancel, "削除確認") = MsgBoxResult.Cancel Then
            jobtype = 1 '修正
            Call jobtype_set()
            Exit Sub
        End If

        On Error GoTo DBERR

        data_Connection.BeginTrans()
        ' The row is chosen from KG_CD, which is disabled but still holds the loaded code.
        Call ado_open(datKG, "delete from KG where KG_CD=" & Format(suu_set(KG_CD.Text), "0000000"), CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        Call ado_close(datKG)
        data_Connection.CommitTrans()
        Call crt_clr()
        KG_CD.Focus()
        Exit Sub

DBERR:
        Call ado_close(datKG)
        data_Connection.RollbackTrans()
        MsgBox(Err.Description & "ロールバックされました/内容は変更されていません", MsgBoxStyle.OkOnly, "データ削除エラー")
    End Sub
    Private Sub cmdUpdate_Click()
        If MsgBox("登録してよろしいですか", MsgBoxStyle.OkCancel, "登録確認") = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        On Error GoTo DBERR

        data_Connection.BeginTrans()

        ' A non-zero result (for example 9, not found) is True and appends a new row. A result of
        ' 0 leaves the found row current, so ctof overwrites it in place.
        If kg_select(datKG, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, suu_set(KG_CD.Text)) Then
            datKG.AddNew()
        End If
        Call ctof()
        datKG.Update()
        Call ado_close(datKG)
        data_Connection.CommitTrans()
        Call crt_clr()
        KG_CD.Focus()
        Exit Sub

DBERR:
        Call ado_close(datKG)
        data_Connection.RollbackTrans()
        MsgBox(Err.Description & "ロールバックされました/内容は変更されていません", MsgBoxStyle.OkOnly, "データ登録エラー")
    End Sub
    ''' <summary>
    ''' Sets the state rec_set expects: both panels emptied, register mode, key panel enabled and
    ''' data panel disabled.
    ''' </summary>
    Private Sub crt_clr()
        Call frm_clr(Pkey.Controls)
        Call frm_clr(Pdata.Controls)
        jobtype = 0 '登録
        Call jobtype_set()
        Pkey.Enabled = True
        Pdata.Enabled = False
    End Sub
    '-----------------------------------------------------------------------
    'フォーム　to　コントロール
    '-----------------------------------------------------------------------
    Private Sub ftoc()
        ' A field that cannot be copied is skipped so the remaining fields are still shown.
        On Error Resume Next
        '------------------------------------------------------------------------------------------
        Call frm_ftoc(datKG, Pkey.Controls)
        '------------------------------------------------------------------------------------------
        Call frm_ftoc(datKG, Pdata.Controls)
        '------------------------------------------------------------------------------------------
    End Sub
    '-----------------------------------------------------------------------
    'コントロール　to　フォーム
    '-----------------------------------------------------------------------
    Private Sub ctof()
        ' Unlike ftoc, a failing field goes to the caller, which rolls the save back.
        '------------------------------------------------------------------------------------------
        Call frm_ctof(datKG, Pkey.Controls)
        '------------------------------------------------------------------------------------------
        Call frm_ctof(datKG, Pdata.Controls)
        '------------------------------------------------------------------------------------------
    End Sub

    '-----------------------------------------------------------------------
    '   コントロール【 ＣＤ 】
    '-----------------------------------------------------------------------
    Private Sub CD_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles KG_CD.Enter
        ' Recording KG_CD here makes F1 close the form and F4 open the search.
        ipos = eventSender.Name
        Call toolbar_clr()
        Call toolbar_set(1, "終了", 1, Me.Text & "を終了します")
        Call toolbar_set(4, "検索", 2, Me.Text & "の検索を実行します")
    End Sub
    Private Sub CD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KG_CD.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Focus moves to KG_NM, but after a zero code Pdata stays disabled because rec_set
            ' returns early.
            Call rec_set(suu_set(KG_CD.Text))
            KG_NM.Focus()
        End If
    End Sub

    '-----------------------------------------------------------------------
    '   コントロール【 Ｄａｔａエリア 】
    '-----------------------------------------------------------------------
    Private Sub xdata_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        ipos = eventSender.Name
        Call toolbar_clr()
        Call toolbar_set(1, "中止", 1, Me.Text & "を中止します")
        Call toolbar_set(12, "登録", 7, Me.Text & "データを登録します")
        ' Navigation and delete are offered only in edit mode and only on KG_NM, the field that
        ' navigation and loading focus.
        If (jobtype <> 0) And (ipos = "KG_NM") Then
            Call toolbar_set(2, "戻る", 4, "前のデータを表示します")
            Call toolbar_set(3, "進む", 5, "次のデータを表示します")
            Call toolbar_set(8, "削除", 6, "現在表示しているデータを削除します")
        End If


    End Sub

End Class
