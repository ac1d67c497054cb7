''' <summary>
''' A Windows Forms entry screen for RF records, keyed by a closing month taken from xsime as yyyyMM
''' and a seven-digit code in xkgcd, with line items in the xrf grid. F1–F12 keys and the FNC panel
''' buttons both run Fnc_Job, and each field's Enter handler decides which of those buttons are
''' enabled. Entering a code calls rec_set, which reads the record, fills the screen through ftoc
''' and sets jobtype, while crt_clr returns to key entry. Saving deletes every RF row for the month
''' and code and re-inserts the grid in one transaction, and datRF is one recordset that all these
''' methods open and close in turn.
''' </summary>
Public Class frmRfInp
    ''' <summary>
    ''' Holds the Name of the control or grid column that last took focus; Fnc_Job branches on it,
    ''' so F1 and F4 behave differently in xsime, xkgcd and the data fields.
    ''' </summary>
    Dim ipos As String
    Dim mpos As Int16                           'kg_win position
    ''' <summary>
    ''' jobtype_set turns 0, 1 and 2 into the window caption, and xdata_Enter offers the back, next
    ''' and delete keys only while it is not 0.
    ''' </summary>
    Dim jobtype As Int16                        '0:追加 1:修正 2:削除　3:検索
    ''' <summary>
    ''' Used here only as the handle passed to krfrm_ado_pos_read and krfrm_ado_pos_write for saved
    ''' window geometry.
    ''' </summary>
    Dim datFRM As ADODB.Recordset               'form file handle
    Dim datCF As ADODB.Recordset                'CF file handle
    Dim datKG As ADODB.Recordset                'KG file handle
    ''' <summary>
    ''' Shared by rec_set, ftoc, navigation, delete and save; each user opens it and closes it
    ''' before returning, and rec_set relies on ftoc reading it while it is still open from
    ''' rf_select.
    ''' </summary>
    Dim datRF As ADODB.Recordset                'RF file handle
    Dim job_ymd As DateTime
    ''' <summary>
    ''' Holds distinct COM texts collected by dgv_DataSourceChanged and dgv_CellValueChanged; the
    ''' one collection is handed to every COM editing textbox, so entries typed in one row are
    ''' suggested in the others.
    ''' </summary>
    Dim autoCompleteList As New AutoCompleteStringCollection     'オートコンプリートリスト
    '**************************************************
    '*                                                *
    '*    F1キーに関する事は、この記述内で実行します *
    '*                                                *
    '**************************************************
    '======================================================================
    'procedure : F1 - F12　キー処理
    '   date   : 2007/04/08
    '======================================================================
    Private Sub Fnc_Job(ByVal Fnc_name As String)
        ' The same four variables go to the geometry read, to win_job and to the geometry write,
        ' so whatever values they hold after win_job are what gets stored under the form-name key.
        Dim rfX_start, rfY_start, rfX_size, rfY_size As Single
        Dim kgX_start, kgY_start, kgX_size, kgY_size As Single
        Dim sime, kgcd, kgcd2 As Long
        Select Case Fnc_name 'キーによって分ける
            Case "F1"
                ' In the key fields F1 closes the form; from any data field it abandons the entry,
                ' clearing the screen and returning to new-entry mode with focus on the month.
                Select Case ipos
                    Case "xsime", "xkgcd"
                        Call cmdClose_click()
                    Case Else
                        Call crt_clr()
                        xsime.Focus()
                        jobtype = 0
                        jobtype_set()
                End Select
            Case "F2"           'シリアルキー前へ
                Call cmdPrevious_Click()
            Case "F3"
                Call cmdNext_Click()
            Case "F4"           'シリアルキー検索
                Select Case ipos
                    Case "xsime"
                        ' sime and kgcd seed the lookup window with the current month and code.
                        sime = suu_set(Format(xsime.Value, "yyyyMM"))
                        kgcd = suu_set(xkgcd.Text)
                        Call krfrm_ado_pos_read(datFRM, SQL_USER_NAME, Me.Name & ":RfWin", rfX_start, rfY_start, rfX_size, rfY_size)
                        ' A result of 1 counts as a selection; the code then reads sime and kgcd
                        ' back and expects win_job to have placed the chosen pair in them.
                        If frmRfWin.win_job(rfX_start, rfY_start, rfX_size, rfY_size, sime, kgcd) = 1 Then
                            ' The month number is turned back into a first-of-month date string,
                            ' e.g. a sime of 123405 becomes "1234/05" and then "1234/05/01".
                            xsime.Value = Format(sime, "0000/00") & "/01"
                            xkgcd.Text = Format(kgcd, "0000000")
                            ' The record is reloaded from the control values just set, so the read
                            ' uses whatever date xsime accepted.
                            Call rec_set(suu_set(Format(xsime.Value, "yyyyMM")), suu_set(xkgcd.Text))
                            xkgnm.Focus()
                        End If
                        Call krfrm_ado_pos_write(datFRM, SQL_USER_NAME, Me.Name & ":RfWin", rfX_start, rfY_start, rfX_size, rfY_size)
                    Case "xkgcd"
                        kgcd2 = suu_set(xkgcd.Text)
                        Call krfrm_ado_pos_read(datFRM, SQL_USER_NAME, Me.Name & ":KgWin", kgX_start, kgY_start, kgX_size, kgY_size)
                        ' Unlike the month lookup, choosing a code here only fills the code and
                        ' its master name; the RF record is not loaded until Enter in xkgcd or a
                        ' later lookup.
                        If frmKgWin.win_job(kgX_start, kgY_start, kgX_size, kgY_size, kgcd2) = 1 Then
                            xkgcd.Text = Format(kgcd2, "0000000")
                            xkgnm.Text = kg_set(datKG, kgcd2)
                        End If
                        Call krfrm_ado_pos_write(datFRM, SQL_USER_NAME, Me.Name & ":KgWin", kgX_start, kgY_start, kgX_size, kgY_size)
                End Select
            ' F5–F7 and F9–F11 have no action; no focus handler enables their buttons, and
            ' Fnc_KeyDown ignores keys whose button is disabled.
            Case "F5"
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

    '======================================================================
    'procedure : F1 - F12　キー処理
    '   date   : 2003/05/22
    '======================================================================
    Private Sub Fnc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles F1.Click, F2.Click, F3.Click, F4.Click, F5.Click, F6.Click, _
                F7.Click, F8.Click, F9.Click, F10.Click, F11.Click, F12.Click

        ' Button names "F1" to "F12" double as key names, so a click and a key press reach the
        ' same Select Case branch.
        Fnc_Job(sender.Name)
    End Sub
    Private Sub Fnc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles Me.KeyDown
        Dim S As Control

        Select Case e.KeyCode
            ' Keys.F1 to Keys.F12 form one contiguous range, and e.KeyCode.ToString gives "F1" …
            ' "F12", which names the matching button in FNC.
            Case Keys.F1 To Keys.F12
                '----------------------------------------------------
                S = Me.Controls("FNC").Controls(e.KeyCode.ToString)
                '----------------------------------------------------
                If S.Enabled Then
                    Call Fnc_Job(e.KeyCode.ToString)
                End If
            Case Keys.Pause
                ' Pause moves the window to the screen's top-left corner.
                Me.Location = New System.Drawing.Point(0, 0)
        End Select
    End Sub
    '======================================================================
    'procedure : toolbar_clr
    '   date   : 2003/05/22
    '======================================================================
    Private Sub toolbar_clr()
        Call fkey_clr(1, 12)      'ﾂｰﾙﾊﾞｰﾎﾞﾀﾝ使用禁止
    End Sub
    Private Sub toolbar_set(ByRef no As Int16, ByRef titol As String, ByRef imageno As Int16, ByRef msg As String)
        ' Call sites pass 1-based image numbers and they are converted to the 0-based ImageIndex,
        ' e.g. image 1 becomes index 0.
        Call fkey_set(no, titol, imageno - 1)
    End Sub
    '======================================================================
    'procedure : fkey_clr
    '   date   : 2003/05/22
    '======================================================================
    Private Sub fkey_clr(ByRef sno As Int16, ByRef eno As Int16)
        Dim i As Int16

        ' Each button is reset to disabled, a caption such as "(F3)" and no image (ImageIndex -1)
        ' before the focused field's own keys are enabled again.
        For i = sno To eno
            CType(Me.Controls("FNC").Controls("F" & i), Button).Enabled = False
            CType(Me.Controls("FNC").Controls("F" & i), Button).Text = "(F" & i & ")"
            CType(Me.Controls("FNC").Controls("F" & i), Button).ImageIndex = -1
        Next
    End Sub

    '======================================================================
    'procedure : fkey_set
    '   date   : 2003/05/22
    '======================================================================
    Private Sub fkey_set(ByRef no As Int16, ByRef titol As String, ByRef imageno As Int16)
        CType(Me.Controls("FNC").Controls("F" & no), Button).Enabled = True
        ' The caption is two lines: the title, a line feed, then the key name such as "(F12)".
        CType(Me.Controls("FNC").Controls("F" & no), Button).Text = titol & vbLf & "(F" & no & ")"
        CType(Me.Controls("FNC").Controls("F" & no), Button).ImageIndex = imageno
    End Sub

    '======================================================================
    'procedure : jobtype_set
    '   date   : 2013/02/12
    '======================================================================
    Private Sub jobtype_set()
        Dim frm_name As String                'FORM 名称変換用文字列
        frm_name = "請求入力【"
        ' Any jobtype other than 0, 1 or 2 leaves the caption without a mode word.
        Select Case jobtype
            Case 0
                frm_name = frm_name & "新規"
            Case 1
                frm_name = frm_name & "修正"
            Case 2
                frm_name = frm_name & "削除"
        End Select
        Me.Text = frm_name & "伝票です】"
    End Sub
    '======================================================================
    'procedure : xdata_Enter_set
    '   date   : 2003/05/22
    '======================================================================
    Private Sub xdata_Enter_set(ByRef Cdata As System.Windows.Forms.Control.ControlCollection)
        Dim i As Int16
        Dim ctl_name As String                'CONTROL 名称変換用文字列
        ' Matching is by the exact runtime type name, so a container's children are reached by
        ' recursion and a control whose type has another name gets no handler; every call adds
        ' another Enter handler, and frm_Load calls it once.
        For i = 1 To Cdata.Count
            ctl_name = Cdata(i - 1).GetType().Name
            Select Case ctl_name
                Case "Panel", "TabControl", "TabPage" 'パネル等のコントロールは大元のコントロールを渡し再帰処理にて処理する
                    Call xdata_Enter_set(Cdata(i - 1).Controls)
                Case "ComboBox", "ListBox", "IgTxt", "IgNum", "ExTextBox", "TextBox", "DateTimePicker", "CheckBox", "DataGridView"  'メッセージを表示する項目
                    AddHandler Cdata(i - 1).Enter, AddressOf xdata_Enter
            End Select
        Next i
    End Sub

    '======================================================================
    'procedure : form load
    '   date   : 2003/05/22
    '======================================================================
    Private Sub frm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim frmX_start, frmY_start, frmX_size, frmY_size As Single
        ' Stored zeros are treated as no saved value: location is applied only if either
        ' coordinate is non-zero and size only if either dimension is non-zero.
        Call krfrm_ado_pos_read(datFRM, SQL_USER_NAME, Me.Name, frmX_start, frmY_start, frmX_size, frmY_size)
        If frmX_start <> 0 Or frmY_start <> 0 Then
            Me.Location = New System.Drawing.Point(frmX_start, frmY_start)
        End If
        If frmX_size <> 0 Or frmY_size <> 0 Then
            Me.Size = New System.Drawing.Size(frmX_size, frmY_size)
        End If
        ' Handlers are attached before crt_clr so that focus moves made while clearing already
        ' update the function keys.
        Call xdata_Enter_set(Pdata.Controls)    'コントロールにＣＯＮＴＲＯＬを入

        Me.xsime.Value = Now

        Call crt_clr()

    End Sub
    '======================================================================
    'procedure : form closed
    '   date   : 2003/05/22
    '======================================================================
    Private Sub frm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Geometry is saved only in the Normal state, so minimized or maximized bounds never
        ' overwrite the stored ones.
        If Me.WindowState = FormWindowState.Normal Then
            Call krfrm_ado_pos_write(datFRM, SQL_USER_NAME, Me.Name, Me.Location.X, Me.Location.Y, Me.Size.Width, Me.Size.Height)
        End If
        ' This also saves the tax rate bound to xtax; it is assigned first, since a setting never
        ' assigned is saved empty under Mono.
        My.Settings.消費税率 = Me.xtax.Text
        My.Settings.Save()
        Me.Dispose()
    End Sub

    '======================================================================
    'procedure : cmdClose_click
    '   date   : 2003/05/16
    '======================================================================
    Private Sub cmdClose_click()
        Me.Close()
    End Sub

    '======================================================================
    ' cmdPrevious_Click
    '======================================================================
    Private Sub cmdPrevious_Click()

        Dim kgcd As Long
        ' Only RF_SEQ=1 rows are searched, so each code appears once per month; the highest code
        ' below the current one wins, e.g. with codes 10, 20 and 30 in a month, previous from 20
        ' is 10 and next is 30.
        Dim sime As Long = suu_set(Format(Me.xsime.Value, "yyyyMM"))
        Dim sql As String
        On Error GoTo cmdPrevious_Click_Err
        sql = "select " + _
              "TOP 1 * from RF where RF_SEQ=1 and RF_SIME=" + Format(sime, "000000") + _
              " and (RF_KG_CD<" + Format(suu_set(xkgcd.Text), "0000000") + ")" + _
              " ORDER BY RF_KG_CD DESC"

        Call ado_open(datRF, sql, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)                      '読込
        ' A return of 0 is taken as a row found; otherwise the screen stays as it is.
        If ado_movefirst(datRF) = 0 Then
            kgcd = ado_set(datRF, "RF_KG_CD")
            Me.xkgcd.Text = Format(kgcd, "0000000")                  'keydown 実行 
            Me.xkgnm.Text = ado_set(datRF, "RF_KG_NM")
            ' datRF is closed before rec_set because rec_set reopens it through rf_select; the
            ' close after End If runs on both paths.
            Call ado_close(datRF)
            Call rec_set(sime, kgcd)
            Me.xkgnm.Focus()
        End If
        Call ado_close(datRF)
        Exit Sub

' Any error closes the recordset and shows the message without changing the screen.
cmdPrevious_Click_Err:
        Call ado_close(datRF)
        MsgBox(Err.Description)

    End Sub
    '======================================================================
    ' カーソル位置　工事№
    '======================================================================
    Private Sub cmdNext_Click()
        Dim sime, kgcd As Long
        sime = suu_set(Format(Me.xsime.Value, "yyyyMM"))
        Dim sql As String
        On Error GoTo cmdNext_Click_Err
        ' Mirror of cmdPrevious_Click: the lowest code above the current one in the same month,
        ' again looking only at RF_SEQ=1 rows.
        sql = "select " + _
            "TOP 1 * from RF where RF_SEQ=1 and RF_SIME=" + Format(sime, "000000") + _
              " and (RF_KG_CD>" + Format(suu_set(Me.xkgcd.Text), "0000000") + ")" + _
              " ORDER BY RF_KG_CD ASC"

        Call ado_open(datRF, sql, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)         '読込
        If ado_movefirst(datRF) = 0 Then            '請求書ﾃﾞｰﾀが有るので次伝票のデータを表示する
            kgcd = ado_set(datRF, "RF_KG_CD")
            xkgcd.Text = Format(kgcd, "0000000")    'keydown 実行
            Me.xkgnm.Text = ado_set(datRF, "RF_KG_NM")

            Call ado_close(datRF)
            Call rec_set(sime, kgcd)
            Me.xkgnm.Focus()
        End If
        Call ado_close(datRF)
        Exit Sub

cmdNext_Click_Err:
        Call ado_close(datRF)
        MsgBox(Err.Description)
    End Sub
    '======================================================================
    ' word sarch
    '======================================================================
    Private Sub kg_sarch()
        ' Like the F4 code lookup, but a selection also loads the record and moves focus into the
        ' grid, while a cancel returns focus to xkgcd.
        Dim kgcd As Long
        Dim frmX_start, frmY_start, frmX_size, frmY_size As Single
        kgcd = suu_set(Me.xkgcd.Text)
        Call krfrm_ado_pos_read(datFRM, SQL_USER_NAME, Me.Name & ":KgWin", frmX_start, frmY_start, frmX_size, frmY_size)
        If frmKgWin.win_job(frmX_start, frmY_start, frmX_size, frmY_size, kgcd) = 1 Then
            Me.xkgcd.Text = Format(kgcd, "0000000")
            Me.xkgnm.Text = kg_set(datKG, kgcd)
            Call rec_set(suu_set(Me.xsime.Text), kgcd)
            Me.xrf.Focus()
        Else
            Me.xkgcd.Focus()
        End If
        Call krfrm_ado_pos_write(datFRM, SQL_USER_NAME, Me.Name & ":KgWin", frmX_start, frmY_start, frmX_size, frmY_size)
    End Sub

    '======================================================================
    ' rec_set
    '======================================================================
    Private Sub rec_set(ByRef sime As Long, ByRef kgcd As Long)

        On Error GoTo rec_set_err
        ' rf_select returning 0 means a record was read: the screen is filled by ftoc and the mode
        ' becomes modify; 9 means none, so the screen is cleared, the name is taken from the KG
        ' master and the mode becomes new.
        Select Case rf_select(datRF, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly, sime, kgcd)
            Case 0
                Call crt_clr()
                Call ftoc()
                Call ado_close(datRF)
                jobtype = 1
                jobtype_set()
            Case 9
                Call crt_clr()
                Call ado_close(datRF)
                ' This read relies on xkgcd keeping its text through crt_clr, which clears only
                ' the controls under Pdata.
                Me.xkgnm.Text = kg_set(datKG, suu_set(Me.xkgcd.Text))
                jobtype = 0
                jobtype_set()
        End Select
        ' These run for any return value: the key panel and menu are locked and the data panel
        ' opened until crt_clr reverses them.
        Me.Pkey.Enabled = False
        Me.Pdata.Enabled = True
        Me.MenuStrip1.Enabled = False
        Exit Sub
rec_set_err:
        Call ado_close(datRF)
        MsgBox(Err.Description)
    End Sub
    '======================================================================
    ' word delete
    '======================================================================
    Private Sub cmdDelete_Click()
        Dim sql As String

        ' Mode 2 only changes the caption while the confirmation shows; a cancel puts the caption
        ' back to modify mode.
        jobtype = 2
        jobtype_set()
        If MsgBox(Format(Me.xsime.Value, "yyyy年MM月度締切(") + Me.xkgnm.Text + ")を削除しますか？", _
                  MsgBoxStyle.OkCancel, "削除確認") = MsgBoxResult.Cancel Then
            jobtype = 1
            jobtype_set()
            Exit Sub
        End If
        On Error GoTo cmdDelete_Err

        ' Every RF row for the month and code is removed, whatever its RF_SEQ; the KG master row
        ' is left in place.
        Call data_Connection.BeginTrans()            '途中（失敗）でQUIT
        '------------------------------------
        sql = "delete from RF where RF_SIME=" + Format(Me.xsime.Value, "yyyyMM") + _
              " and RF_KG_CD=" + Format(suu_set(Me.xkgcd.Text), "0000000")
        Call ado_open(datRF, sql, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)                      '更新
        Call ado_close(datRF)
        Call data_Connection.CommitTrans()          'トランザクションの終了
        '------------------------------------
        '---------------------------------------------
        Call crt_clr()
        Me.xkgcd.Focus()

        Exit Sub


' The recordset is closed and the transaction rolled back, so a failed delete leaves the data
' unchanged.
cmdDelete_Err:
        '++++++++++++++++++++++++++++++
        Call ado_close(datRF)           'データーベースのクローズ
        data_Connection.RollbackTrans()                     'トランザクションの巻戻し
        MsgBox(Err.Description + "ロールバックされました/内容は変更されていません", MsgBoxStyle.OkOnly, "データ削除エラー")

    End Sub

    '======================================================================
    'cmdUpdate_Click
    '======================================================================
    Private Sub cmdUpdate_Click()
        Dim sql As String
        Dim i As Int16
        Dim skip, pos As Int16

        '------------------------------------------
        Call total_set(1)
        skip = 0
        ' At least one row must have a value in its first column; otherwise nothing is saved.
        For i = 0 To Me.xrf.RowCount - 1                 'ローカルバーのあるなしの判別
            If Me.xrf.Item(0, i).Value <> "" Then       '登録するデーターあり
                skip = 1
                Exit For
            End If
        Next i
        If skip = 0 Then
            MsgBox("明細が入力されていません/登録できません", MsgBoxStyle.Question, Me.Text & "/請求登録エラー")
            Exit Sub
        End If
        '------------------------------------------
        If MsgBox("登録してよろしいですか", MsgBoxStyle.OkCancel, "登録確認") = MsgBoxResult.Cancel Then
            Exit Sub
        End If
        On Error GoTo cmdUpdate_Click_Err
        ' A save replaces rather than edits: all rows for the month and code are deleted, then the
        ' grid is written again, inside one transaction.
        Call data_Connection.BeginTrans()                           'トランザクションの開始
        '---------------------------------------------
        sql = "delete from RF where RF_SIME=" + Format(Me.xsime.Value, "yyyyMM") + _
              " and RF_KG_CD=" + Format(suu_set(Me.xkgcd.Text), "0000000")
        Call ado_open(datRF, sql, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)                     '更新
        Call ado_close(datRF)

        ' The table is opened by name so that AddNew can append rows.
        Call ado_open(datRF, "RF", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)                    '更新

        skip = 0
        ' Only rows with a non-empty YMD are stored, and RF_SEQ numbers them from 1 without gaps,
        ' e.g. grid rows 0, 1 and 2 with row 1 blank become SEQ 1 and 2.
        For pos = 0 To Me.xrf.Rows.Count - 1
            If Me.xrf.Item("YMD", pos).Value > "" Then
                skip = skip + 1
                Call datRF.AddNew()
                datRF.Fields("RF_SIME").Value = suu_set(Format(Me.xsime.Value, "yyyyMM"))
                datRF.Fields("RF_KG_CD").Value = suu_set(Me.xkgcd.Text)
                datRF.Fields("RF_SEQ").Value = skip
                datRF.Fields("RF_KG_NM").Value = Me.xkgnm.Text
                ' Header amounts and totals go only on the SEQ 1 row, which is why navigation and
                ' ftoc read them from RF_SEQ=1.
                If skip = 1 Then
                    datRF.Fields("RF_KG_SUU1").Value = suu_set(Me.KG_SUU1.Text)
                    datRF.Fields("RF_KG_SUU2").Value = suu_set(Me.KG_SUU2.Text)
                    datRF.Fields("RF_KG_SUU3").Value = suu_set(Me.KG_SUU3.Text)
                    datRF.Fields("RF_KG_SUU4").Value = suu_set(Me.KG_SUU4.Text)
                    datRF.Fields("RF_KG_SUU5").Value = suu_set(Me.KG_SUU5.Text)
                    datRF.Fields("RF_GSUU1").Value = suu_set(Me.total1.Text)
                    datRF.Fields("RF_GSUU2").Value = suu_set(Me.total2.Text)
                    datRF.Fields("RF_GSUU3").Value = suu_set(Me.total3.Text)
                End If
                datRF.Fields("RF_YMD").Value = Me.xrf.Item("YMD", pos).Value
                datRF.Fields("RF_YMD2").Value = Me.xrf.Item("YMD2", pos).Value
                datRF.Fields("RF_COM").Value = Me.xrf.Item("COM", pos).Value
                datRF.Fields("RF_SUU").Value = suu_set(Me.xrf.Item("SUU", pos).Value)
                datRF.Fields("RF_TANI").Value = Me.xrf.Item("TANI", pos).Value
                datRF.Fields("RF_TAN").Value = suu_set(Me.xrf.Item("TAN", pos).Value)
                datRF.Fields("RF_GAK").Value = suu_set(Me.xrf.Item("GAK", pos).Value)
                datRF.Fields("RF_BIK").Value = Me.xrf.Item("BIK", pos).Value
                Call datRF.Update()
            End If
        Next pos
        Call ado_close(datRF)

        ' A non-zero result is taken as no master row for the code, so one is added with the
        ' entered name; an existing master row is not renamed.
        If kg_select(datKG, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, suu_set(Me.xkgcd.Text)) <> 0 Then           '工事№マスター更新
            Call datKG.AddNew()                                       '更新追加
            datKG.Fields("KG_CD").Value = suu_set(Me.xkgcd.Text)
            datKG.Fields("KG_NM").Value = Me.xkgnm.Text
            Call datKG.Update()                                       'record 書込
        End If
        Call ado_close(datKG)
        '---------------------------------------------
        Call data_Connection.CommitTrans()          'トランザクションの終了
        '------------------------------------
        Call crt_clr()
        Me.xkgcd.Focus()
        Exit Sub

' Any failure while deleting or inserting rolls back the whole save, so the old rows stay.
cmdUpdate_Click_Err:


        Call ado_close(datRF)                                                       'データーベースのクローズ
        data_Connection.RollbackTrans()                     'トランザクションの巻戻し
        MsgBox(Err.Description + "ロールバックされました/内容は変更されていません", MsgBoxStyle.OkOnly, "データ登録エラー")
    End Sub
    '======================================================================
    'procedure : total set
    '   date   : 2003/05/22
    '======================================================================
    Private Sub total_set(ByVal flg As Int16)
        Dim i As Int16
        Dim total As Double
        ' Sums GAK over rows with a YMD; flag 0 also sets tax to total × xtax ÷ 100 truncated,
        ' e.g. 12,345 at rate 10 gives 1,234.5, so 1,234, and total3 becomes 13,579.
        total = 0
        For i = 0 To Me.xrf.RowCount - 1
            If Me.xrf.Item("YMD", i).Value <> "" Then
                total = total + suu_set(Me.xrf.Item("GAK", i).Value)
            End If
        Next i
        Me.total1.Text = Format(total, "#,##0")
        '消費税は請求時のみ計算する
        If flg = 0 Then
            Me.total2.Text = Format(Fix(total * suu_set(Me.xtax.Text) / 100.0), "#,##0")
        End If
        ' total3 is rebuilt from the formatted texts through suu_set, so a total2 typed in by hand
        ' is included.
        Me.total3.Text = Format(suu_set(Me.total1.Text) + suu_set(Me.total2.Text), "#,##0")
        ' When KG_SUU1 is non-zero, KG_SUU3 takes this total, KG_SUU4 = KG_SUU2 + KG_SUU3 and
        ' KG_SUU5 = KG_SUU1 − KG_SUU4, e.g. 1,000,000, 300,000 and 200,000 give 500,000 and
        ' 500,000; when KG_SUU1 is zero, fields 2 to 5 are zeroed.
        If suu_set(Me.KG_SUU1.Text) <> 0 Then
            Me.KG_SUU3.Text = Format(total, "#,##0")
            Me.KG_SUU4.Text = Format(suu_set(Me.KG_SUU2.Text) + suu_set(Me.KG_SUU3.Text), "#,##0")
            Me.KG_SUU5.Text = Format(suu_set(Me.KG_SUU1.Text) - suu_set(Me.KG_SUU4.Text), "#,##0")
        Else
            Me.KG_SUU2.Text = "0"
            Me.KG_SUU3.Text = "0"
            Me.KG_SUU4.Text = "0"
            Me.KG_SUU5.Text = "0"
        End If

    End Sub
    '======================================================================
    ' crt_clr                                                              '
    '======================================================================
    Private Sub crt_clr()
        ' Returns the screen to key entry in new mode: data fields and grid emptied, the key panel
        ' and menu enabled and the data panel locked.
        Call frm_clr(Pdata.Controls)                                        'ﾃﾞｰﾀｸﾘｱｰ
        xrf.Rows.Clear()                                                    'ローカルバーキャンセル
        Me.jobtype = 0                                                      '登録モード
        jobtype_set()
        Me.Pkey.Enabled = True
        Me.Pdata.Enabled = False                                            '更新不可
        Me.MenuStrip1.Enabled = True                                        'メニューを可とする

    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' フレックスグリッドへ１行セット
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub ftoc()

        ' Grid row i follows the rows added, which needs an empty grid at the start; rec_set calls
        ' crt_clr first to ensure this.
        Dim i As Int16

        i = 0

        ' With Resume Next, a failing field read is skipped and the loop goes on to the next
        ' record.
        On Error Resume Next

        If ado_movefirst(datRF) = 0 Then
            Do Until datRF.EOF
                ' The header fields come only from the SEQ 1 row; every row, that one included,
                ' also becomes one grid line.
                If ado_set(datRF, "RF_SEQ") = 1 Then
                    Me.xkgcd.Text = Format(ado_set(datRF, "RF_KG_CD"), "0000000")
                    Me.xkgnm.Text = ado_set(datRF, "RF_KG_NM")
                    Me.KG_SUU1.Text = Format(ado_set(datRF, "RF_KG_SUU1"), "#,##0")
                    Me.KG_SUU2.Text = Format(ado_set(datRF, "RF_KG_SUU2"), "#,##0")
                    Me.KG_SUU3.Text = Format(ado_set(datRF, "RF_KG_SUU3"), "#,##0")
                    Me.KG_SUU4.Text = Format(ado_set(datRF, "RF_KG_SUU4"), "#,##0")
                    Me.KG_SUU5.Text = Format(ado_set(datRF, "RF_KG_SUU5"), "#,##0")
                    Me.total1.Text = Format(ado_set(datRF, "RF_GSUU1"), "#,##0")
                    Me.total2.Text = Format(ado_set(datRF, "RF_GSUU2"), "#,##0")
                    Me.total3.Text = Format(ado_set(datRF, "RF_GSUU3"), "#,##0")
                End If
                xrf.Rows.Add()

                Me.xrf.Item("YMD", i).Value = ado_set(datRF, "RF_YMD")
                Me.xrf.Item("YMD2", i).Value = ado_set(datRF, "RF_YMD2")
                Me.xrf.Item("COM", i).Value = ado_set(datRF, "RF_COM")
                Me.xrf.Item("SUU", i).Value = Format(ado_set(datRF, "RF_SUU"), "#,##0.00")
                Me.xrf.Item("TANI", i).Value = ado_set(datRF, "RF_TANI")
                Me.xrf.Item("TAN", i).Value = Format(ado_set(datRF, "RF_TAN"), "#,##0.00")
                Me.xrf.Item("GAK", i).Value = Format(ado_set(datRF, "RF_GAK"), "#,##0")
                Me.xrf.Item("BIK", i).Value = ado_set(datRF, "RF_BIK")
                i = i + 1
                datRF.MoveNext()
            Loop
        End If

        Call ado_close(datRF)

    End Sub
    Private Sub CD_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles xsime.Enter, xkgcd.Enter, xkgnm.Enter
        ' The key fields get Close on F1, and only xsime and xkgcd also get Search on F4.
        ipos = Me.ActiveControl.Name

        Call toolbar_clr()
        Call toolbar_set(1, "終了", 1, Me.Text & "を終了します")
        If ipos = "xsime" Or ipos = "xkgcd" Then
            Call toolbar_set(4, "検索", 2, Me.Text & "の検索を実行します")
        End If
    End Sub
    '======================================================================
    'procedure : kgcd_keydown
    '   date   : 2003/05/22
    '======================================================================
    Private Sub KGCD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles xkgcd.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter with a code of 0 does nothing; any other code loads that month and code and
            ' moves on to the name.
            If suu_set(Me.xkgcd.Text) <> 0 Then
                Call rec_set(suu_set(Format(Me.xsime.Value, "yyyyMM")), suu_set(Me.xkgcd.Text))
                Me.xkgnm.Focus()
            End If
        End If
    End Sub
    Private Sub xdata_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' The data fields get Abort on F1, which clears the screen through Fnc_Job, and Save on
        ' F12; back, next and delete appear only for an existing record while focus is on xkgnm.
        ipos = Me.ActiveControl.Name
        Call toolbar_clr()
        Call toolbar_set(1, "中止", 1, Me.Text & "を中止します")
        Call toolbar_set(12, "登録", 7, Me.Text & "データを登録します")
        If jobtype <> 0 And ipos = "xkgnm" Then
            Call toolbar_set(2, "戻る", 4, "前のデータを表示します")
            Call toolbar_set(3, "進む", 5, "次のデータを表示します")
            Call toolbar_set(8, "削除", 6, "現在表示しているデータを削除します")
        End If
    End Sub
    '======================================================================
    'procedure : total2.keydown
    '   date   : 2009/12/23
    '======================================================================
    Private Sub total2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles total2.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Lets a tax amount typed by hand be added into total3 without recomputing tax from
            ' the rate.
            Me.total3.Text = Format(suu_set(Me.total1.Text) + suu_set(Me.total2.Text), "#,##0")
        End If
    End Sub

    '======================================================================
    'procedure : detail.cellendedit
    '   date   : 2003/12/13
    '======================================================================
    Private Sub dgv_editend(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles xrf.CellEndEdit
        On Error GoTo Err_gyo

        ' Quantity, unit price and amount: text that is not numeric becomes 0 and nothing else
        ' changes; otherwise editing SUU or TAN sets GAK = Fix(SUU × TAN), e.g. 3 × 333.3 = 999.9
        ' gives 999, and the edited cell is stored as its plain number.
        Select Case (sender.Columns(e.ColumnIndex).Name)
            Case "SUU", "TAN", "GAK"
                If Len(sender(e.ColumnIndex, e.RowIndex).Value) > 0 _
                    And Not IsNumeric(sender(e.ColumnIndex, e.RowIndex).Value) Then
                    sender(e.ColumnIndex, e.RowIndex).Value = 0
                Else
                    If sender.Columns(e.ColumnIndex).Name = "SUU" Or sender.Columns(e.ColumnIndex).Name = "TAN" Then
                        sender("GAK", e.RowIndex).Value = Format(Fix(suu_set(sender("SUU", e.RowIndex).Value) * suu_set(sender("TAN", e.RowIndex).Value)), "#,##0")
                    End If
                    sender(e.ColumnIndex, e.RowIndex).Value = suu_set(sender(e.ColumnIndex, e.RowIndex).Value)
                End If
                ' Totals are recomputed with tax from the rate after every numeric edit, replacing
                ' any total2 typed by hand.
                Call total_set(0)

            Case Else
                ' The cell is not written back here: under Mono the first edit of the new row ends
                ' before its value is stored, and writing the cell then loses what was typed.
        End Select

        Exit Sub
Err_gyo:

        MsgBox(Err.Description)
    End Sub
    '======================================================================
    'procedure  : gotfocus color set
    '   date    : 2003/05/22
    '======================================================================
    Private Sub dgv_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles xrf.GotFocus
        sender.ColumnHeadersDefaultCellStyle.BackColor = Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Red)
    End Sub
    '======================================================================
    'procedure : lostfocus color set
    '   date   : 2007/06/14
    '======================================================================
    Private Sub dgv_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles xrf.LostFocus
        sender.ColumnHeadersDefaultCellStyle.BackColor = Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
    End Sub

    '======================================================================
    'procedure : dgv_cellenter
    '   date   : 2003/05/10
    '======================================================================
    Private Sub dgv_cellenter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles xrf.CellEnter

        On Error GoTo Err_get1

        ' Until a row has a YMD its other cells are read-only, so a date must be entered first,
        ' matching the save, which skips rows with no YMD.
        If (sender.Columns(e.ColumnIndex).Name <> "YMD") Then
            If sender("YMD", e.RowIndex).value = "" Then
                sender(e.ColumnIndex, e.RowIndex).ReadOnly = True
            Else
                sender(e.ColumnIndex, e.RowIndex).ReadOnly = False
            End If
        End If
        ipos = sender.Columns(e.ColumnIndex).Name
        mpos = e.RowIndex

        ' The IME is on for the free-text columns and off for dates and numbers.
        Select Case sender.Columns(e.ColumnIndex).Name
            Case "COM", "TANI", "BIK"
                xrf.ImeMode = Windows.Forms.ImeMode.[On]
            Case Else
                xrf.ImeMode = Windows.Forms.ImeMode.Off
        End Select

        Exit Sub
Err_get1:

        MsgBox(Err.Description)
    End Sub
    '======================================================================
    'procedure : dgv_UserDeletingRow
    '   date   : 2008/05/15
    '======================================================================
    Sub dgv_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles xrf.UserDeletingRow
        ' Asks before the user removes a row; Cancel keeps it.
        If MsgBox("行削除を実行しますか？", _
                  MsgBoxStyle.OkCancel, "行の削除") = MsgBoxResult.Cancel Then
            e.Cancel = True
        End If
    End Sub
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' クリップボードからフレックスグリッドへ１行セット
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub dgv_copy()

        Dim i, j, i2 As Integer
        Dim k
        Dim cliptxt() As String
        Dim cliptext, token As String
        Dim row_count As Int16

        ' Pasting needs a current cell, since rows are inserted at its row index.
        If (xrf.CurrentCell Is Nothing) Then Return

        i2 = xrf.CurrentCell.RowIndex                       '貼り付けポジション
        j = xrf.RowCount - 1

        cliptext = Clipboard.GetText()

        If String.IsNullOrEmpty(cliptext) Then Return

        ' CRLF is folded to LF and trailing line breaks are trimmed, so the text splits into one
        ' element per line. For example, "a<TAB>b<CRLF>c<CRLF><CRLF>" splits to "a<TAB>b" and "c".
        cliptext = cliptext.Replace(vbCrLf, vbLf)

        cliptext = cliptext.TrimEnd(CChar(vbLf))
        cliptxt = cliptext.Split(CChar(vbLf))
        row_count = CShort(cliptxt.Length)

        ' An empty last element, as from text of line breaks only, is not counted as a row.
        If cliptxt(row_count - 1).Length < 1 Then
            row_count = row_count - 1
        End If

        ' Nothing is inserted when no rows remain after trimming.
        If (row_count) < 1 Then Return

        ' The confirmation shows the row count and the first line as a sample.
        If MsgBox(Format(row_count, "0") + "行データ" + vbCrLf + cliptxt(0) + vbCrLf + _
                   "を挿入してよろしいですか？", MsgBoxStyle.OkCancel, "クリップボード挿入チェック") = MsgBoxResult.Cancel Then Return

        ' row_count new rows are inserted at the current row, pushing the existing rows down.
        xrf.Rows.Insert(i2, row_count)


        Dim row As DataGridViewRow
        Dim cellarr() As String

        ' Tab-separated values fill cells by column index from the left; extra values are dropped
        ' and missing ones leave the cell empty.
        For k = 1 To row_count

            token = cliptxt(k - 1)
            cellarr = token.Split(CChar(vbTab))
            row = xrf.Rows(i2)

            For i = 0 To row.Cells.Count - 1
                If i <= (cellarr.Length - 1) Then
                    ' Values are set directly, so CellEndEdit does not run: GAK is taken as pasted
                    ' rather than computed, and non-numeric text is not replaced.
                    row.Cells(i).Value = cellarr(i)
                End If
            Next

            i2 = i2 + 1
        Next

        ' Totals and tax are recalculated once after all pasted rows are in place.
        Call total_set(0)
    End Sub

    Private Sub 貼り付けToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 貼り付けToolStripMenuItem.Click
        Call dgv_copy()
    End Sub

    Private Sub コピーToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles コピーToolStripMenuItem.Click
        ' The selection is copied as tab-separated text without headers, the same shape dgv_copy
        ' splits when pasting.
        xrf.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Clipboard.SetDataObject(xrf.GetClipboardContent().GetText())
    End Sub

    Private Sub 削除ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 削除ToolStripMenuItem.Click
        Dim row As DataGridViewRow
        ' Every selected row except the new-row placeholder is removed, then totals are recomputed
        ' with tax.
        For Each row In xrf.SelectedRows
            If Not row.IsNewRow Then xrf.Rows.Remove(row)
        Next
        Call total_set(0)
    End Sub

    Private Sub dgv_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles xrf.EditingControlShowing
        Dim target As DataGridView = sender

        ' The grid reuses its editing textbox across columns, so autocomplete must be switched off
        ' again for columns other than COM.
        If TypeOf e.Control Is TextBox Then
            Dim tbox As TextBox = e.Control
            If target.CurrentCell.OwningColumn.Name = "COM" Then
                tbox.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                tbox.AutoCompleteSource = AutoCompleteSource.CustomSource
                tbox.AutoCompleteCustomSource = autoCompleteList
            Else
                tbox.AutoCompleteMode = AutoCompleteMode.None
            End If
        End If
    End Sub

    Private Sub dgv_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xrf.DataSourceChanged
        Dim dgv As DataGridView = sender
        ' The list is rebuilt from the COM column of every row, each text once.
        autoCompleteList.Clear()
        Dim row As DataGridViewRow
        For Each row In dgv.Rows
            Dim cell = CStr(row.Cells("COM").Value)
            If Not String.IsNullOrEmpty(cell) Then
                If Not autoCompleteList.Contains(cell) Then autoCompleteList.Add(cell)
            End If
        Next

    End Sub

    Private Sub dgv_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles xrf.CellValueChanged
        Dim dgv As DataGridView = sender
        Dim cell = dgv.Columns(e.ColumnIndex)
        ' Each new non-empty COM text is added at most once; apart from DataSourceChanged, nothing
        ' removes entries.
        If cell.Name = "COM" Then
            Dim value = CStr(dgv(e.ColumnIndex, e.RowIndex).Value)
            If Not String.IsNullOrEmpty(value) Then
                If Not autoCompleteList.Contains(value) Then autoCompleteList.Add(value)
            End If
        End If
    End Sub

    Private Sub CfMntTSMItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CfMntTSMItem.Click
        ' The master maintenance screens open modally, so this form waits until they close.
        frmCfMnt.ShowDialog()
    End Sub

    Private Sub KgMntTSMItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KgMntTSMItem.Click
        frmKgMnt.ShowDialog()
    End Sub

    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了ToolStripMenuItem.Click
        Call cmdClose_click()
    End Sub

    Private Sub バージョン情報AToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles バージョン情報AToolStripMenuItem.Click
        frmAbout.ShowDialog()
    End Sub

    Private Sub 請求書PToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 請求書PToolStripMenuItem.Click
        ' Opens the print screen modally.
        frmSkPrt.ShowDialog()
    End Sub

    Private Sub IGヘルプToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IGヘルプToolStripMenuItem.Click
        ' The help file is named without a path.
        System.Windows.Forms.Help.ShowHelp(Me.Parent, "TELTAVAN.chm")
    End Sub
End Class
