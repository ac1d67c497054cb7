' Prints a monthly closing report from table RF for a range of RF_KG_CD codes, sending it to a
' screen preview, a printer or a PDF file through the JivCtr control. Up to five copies can be
' chosen with xkb1 to xkb5: copies 0 and 1 use form page 1, which lists one row per code with
' totals, and copies 2 to 4 use form pages 2 to 4, which give each code its own detail pages.
' frm_Load restores the window geometry, two CF address rows into IGtbl and the last used print
' settings for this user and form. Closing the form writes the geometry and settings back through
' krprt_write. Function buttons and F-keys both go through Fnc_Job, whose enabled state is rebuilt
' by Pdata_Enter each time a field gets focus.
Imports ADODB
Public Class frmSkPrt
  Inherits frmBase
  '   固定項目
  Private MC_OUTFILE As String
  ''' <summary>
  ''' Set in frm_Load to "&lt;app dir&gt;\&lt;form name&gt;.pdf"; JivCtr writes it for PDF output
  ''' and it is then opened.
  ''' </summary>
  Private MC_PDFFILE As String
  Private Const MC_FORMPATH As String = ""
  Private Const MC_IMAGEPATH As String = ""
  '   定数初期化
  Private Const MC_REPLACECHAR As String = "*"
  Private Const MC_FIELDOVERFLOW As Short = 1
  Private Const MC_PAGENO As Short = 1
  Private Const MC_PAGEKEY As String = ""
  ''' <summary>
  ''' Applied to JivCtr first, but later in the same setup the margins are overwritten by prt_xpos
  ''' and prt_ypos.
  ''' </summary>
  Private Const MC_XMARGIN As Integer = 0
  Private Const MC_YMARGIN As Integer = 0
  Private Const MC_SCALE = 100
  Private Const MC_COLORMODE As Short = 1
  Private form_type As Short
  Private jid As Integer
  '   印刷
  Private print_cnt As Integer
  ''' <summary>
  ''' Page number printed in PPAGE; reset to 0 at the start of each copy, so every copy is numbered
  ''' from 1.
  ''' </summary>
  Private print_page As Integer
  ''' <summary>
  ''' 0 until the first row of the current copy is written, which makes the next row call print_init
  ''' instead of print_eop; it is also tested after all copies to decide on the "no data" message.
  ''' </summary>
  Private print_flg As Integer
  ''' <summary>
  ''' 0 at the start of each code on detail pages; print_init writes the RF_KG_SUU fields only while
  ''' it is 0, so continuation pages of the same code leave them out.
  ''' </summary>
  Private print_kg_flg As Short
  ''' <summary>
  ''' Copy index 0 to 4; print_init reads it to title a page-1 copy, and for 2 to 4 it is also the
  ''' form page number.
  ''' </summary>
  Private print_page_cnt As Short
  '   プリンタ
  Private prt_name As String = ""
  Private prt_xpos As Integer = 0
  Private prt_ypos As Integer = 0
  Private prt_scale As Integer = MC_SCALE
  '   共用項目
  Private ipos As String
  Private mpos As Short
  ''' <summary>
  ''' datFRM holds saved window geometry, datPRT the saved print settings, datRF the report rows,
  ''' and datCF the address rows for IGtbl.
  ''' </summary>
  Private datFRM As ADODB.Recordset
  Private datPRT As ADODB.Recordset
  Private datKG As ADODB.Recordset
  Private datRF As ADODB.Recordset
  Private datCF As ADODB.Recordset

  ''' <summary>
  ''' Row i holds CF record i read in frm_Load, with columns 0 to 9 = name, post code, address 1,
  ''' address 2, tel, fax, bank, bank no, bank name, comment; print_init uses row 0 for the IG_
  ''' fields and row 1 for the CF_ fields.
  ''' </summary>
  Private IGtbl(2, 10) As String
  '**********************************************************************
  '処理内容：ファンクション選択処理
  '**********************************************************************
  Private Sub Fnc_Job(ByVal Fnc_name As String)
    '   ***  共通処理  ***
    Select Case Fnc_name
      Case "F1"
        Call cmdClose_click()
      Case "F2"
      Case "F3"
      Case "F4"
        Select Case ipos
          Case "xcd1", "xcd2"
            Call kg_sarch()
        End Select
      Case "F5"
      Case "F6"
      Case "F7"
      Case "F8"
      Case "F9"
      Case "F10"
      Case "F11"
      Case "F12"
        Call cmdStart_Click()
    End Select
  End Sub
  '************************************************************************************************
  '* 処理概要           Button Click 処理
  '* 引数               Sender as Object : Click した object
  '*                    e as System.EventArgs
  '* 戻り値             なし
  '* 備考               なし
  '************************************************************************************************
  Private Sub Fnc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles F1.Click, F2.Click, F3.Click, F4.Click, F5.Click, F6.Click, F7.Click, F8.Click, F9.Click, F10.Click, F11.Click, F12.Click
    '   ***  共通処理  ***
    Call Fnc_Job(sender.Name)
  End Sub
  '************************************************************************************************
  '* 処理概要           KeyDown 処理
  '* 引数               eventSender as System.Object : イベント発生 object
  '* 戻り値             なし
  '* 備考               なし
  '************************************************************************************************
  Private Sub Fnc_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    ' Keys.F1 to F12 have names equal to the button names under FNC, so ToString finds the
    ' matching button, and a key only acts when that button is enabled, keeping the keyboard in
    ' step with the toolbar.
    Select Case e.KeyCode
      Case Keys.F1 To Keys.F12
        If Me.Controls("FNC").Controls(e.KeyCode.ToString).Enabled Then
          Call Fnc_Job(e.KeyCode.ToString)
        End If
      Case Keys.Pause
        ' Pause puts the window back at the screen origin.
        Me.Location = New Point(0, 0)
    End Select
  End Sub
  '************************************************************************************************
  '* 処理概要           コマンド初期化
  '*
  '* 引数               なし
  '*
  '* 戻り値             なし
  '*
  '* 備考               なし
  '************************************************************************************************
  Private Sub toolbar_clr()
    ' Disables all twelve buttons before Pdata_Enter enables the ones that apply.
    Call Me.fkey_clr(1, 12)
  End Sub
  '**********************************************************************
  '処理概要：コマンド定義処理
  '処理説明：
  '**********************************************************************
  Private Sub toolbar_set(ByRef no As Short, ByRef titol As String, ByRef imageno As Short, ByRef msg As String)
    ' Callers pass 1-based image numbers while ImageIndex is 0-based; e.g. image 3 becomes index
    ' 2.
    Call Me.fkey_set(no, titol, imageno - 1)
  End Sub
  '**********************************************************************
  '処理概要：コマンドボタンの表示/設定
  '処理説明：
  '**********************************************************************
  Private Sub fkey_clr(ByRef sno As Short, ByRef eno As Short)
    ' For each button from sno to eno, disables it, shows only "(Fn)" and sets ImageIndex -1 so no
    ' image is drawn.
    Dim i As Short
    For i = sno To eno
      CType(Me.Controls("FNC").Controls("F" & i), System.Windows.Forms.Button).Enabled = False
      CType(Me.Controls("FNC").Controls("F" & i), System.Windows.Forms.Button).Text = "(F" & i & ")"
      CType(Me.Controls("FNC").Controls("F" & i), System.Windows.Forms.Button).ImageIndex = -1
    Next i
  End Sub
  '*****************************************************************************************
  '　処理概要：コマンドボタンの解除/設定
  '　処理説明：
  '*****************************************************************************************
  Private Sub fkey_set(ByRef no As Short, ByRef titol As String, ByRef imageno As Short)
    ' Enables button "F" & no and shows the title above "(Fn)" on a second line.
    CType(Me.Controls("FNC").Controls("F" & no), System.Windows.Forms.Button).Enabled = True
    CType(Me.Controls("FNC").Controls("F" & no), System.Windows.Forms.Button).Text = titol & vbLf & "(F" & no & ")"
    CType(Me.Controls("FNC").Controls("F" & no), System.Windows.Forms.Button).ImageIndex = imageno
  End Sub
  '**********************************************************************
  '処理概要：フォームロード時の処理
  '処理説明：
  '**********************************************************************
  Private Sub frm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    '   pos 呼出し
    Dim i As Short
    Dim w_left As Single
    Dim w_width As Single
    Dim w_top As Single
    Dim w_height As Single
    ' Geometry saved under this user and form name; a zero pair means nothing was stored, so the
    ' designer location or size is kept.
    Call krfrm_ado_pos_read(datFRM, SQL_USER_NAME, Me.Name, w_left, w_top, w_width, w_height)
    If w_left <> 0 Or w_top <> 0 Then
      Me.Location = New Point(w_left, w_top)
    End If
    If w_width <> 0 Or w_height <> 0 Then
      Me.Size = New Size(w_width, w_height)
    End If
    '   IGtbl初期化
    For i = 0 To 1
      '   get data
      If cf_select(datCF, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly, i) = 0 Then
        IGtbl(i, 0) = ado_set(datCF, "CF_NM")
        IGtbl(i, 1) = ado_set(datCF, "CF_POST")
        IGtbl(i, 2) = ado_set(datCF, "CF_ADR1")
        IGtbl(i, 3) = ado_set(datCF, "CF_ADR2")
        IGtbl(i, 4) = ado_set(datCF, "CF_TEL")
        IGtbl(i, 5) = ado_set(datCF, "CF_FAX")
        IGtbl(i, 6) = ado_set(datCF, "CF_BK")
        IGtbl(i, 7) = ado_set(datCF, "CF_BK_NO")
        IGtbl(i, 8) = ado_set(datCF, "CF_BK_NM")
        IGtbl(i, 9) = ado_set(datCF, "CF_COM")
      Else
        Dim k As Short
        For k = 0 To 8
          IGtbl(i, k) = ""
        Next k
      End If
      Call ado_close(datCF)
    Next
    '   初期値をセット
    xsime.Value = Now
    xymd.Value = Now
    xcd1.Text = "0000000"
    xcd2.Text = "9999999"
    xjob.Items.Clear()
    xjob.Items.Add("画面に出力します")
    xjob.Items.Add("プリンタに出力します")
    xjob.Items.Add("PDFに出力します")
    xjob.SelectedIndex = 0
    '   イベントの設定
    For i = 1 To Pdata.Controls.Count
      AddHandler Pdata.Controls(i - 1).Enter, New System.EventHandler(AddressOf Me.Pdata_Enter)
    Next i
    MC_OUTFILE = LCase(My.Application.Info.DirectoryPath) & "\" & Me.Name & ".rdf"
    MC_PDFFILE = LCase(My.Application.Info.DirectoryPath) & "\" & Me.Name & ".pdf"
    '   最終印刷情報取得
    If krprt_ado_select(datPRT, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly, SQL_USER_NAME, Me.Name) = 0 Then
      prt_name = ado_set(datPRT, "NM")
      prt_xpos = ado_set(datPRT, "XPOS")
      prt_ypos = ado_set(datPRT, "YPOS")
      prt_scale = ado_set(datPRT, "SCALE")
      xcd1.Text = Format(ado_set(datPRT, "CD3"), "0000000")
      xcd2.Text = Format(ado_set(datPRT, "CD4"), "0000000")
      ' CD5 to CD9 store the five copy checkboxes with 0 = checked and 1 = unchecked; krprt_write
      ' uses the same encoding and the two must stay matched.
      If ado_set(datPRT, "CD5") = 0 Then
        xkb1.Checked = True
      Else
        xkb1.Checked = False
      End If
      If ado_set(datPRT, "CD6") = 0 Then
        xkb2.Checked = True
      Else
        xkb2.Checked = False
      End If
      If ado_set(datPRT, "CD7") = 0 Then
        xkb3.Checked = True
      Else
        xkb3.Checked = False
      End If
      If ado_set(datPRT, "CD8") = 0 Then
        xkb4.Checked = True
      Else
        xkb4.Checked = False
      End If
      If ado_set(datPRT, "CD9") = 0 Then
        xkb5.Checked = True
      Else
        xkb5.Checked = False
      End If
    End If
    ' Closed whether or not a record was found.
    Call ado_close(datPRT)
    Call mnuPrinterSelect_Disp()
  End Sub
  '**********************************************************************
  '処理概要：フォーム終了時の処理
  '処理説明：
  '**********************************************************************
  Private Sub frm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    ' Geometry is saved only in the normal state, so minimised or maximised bounds are never
    ' stored and later restored.
    If Me.WindowState = FormWindowState.Normal Then
      Call krfrm_ado_pos_write(datFRM, SQL_USER_NAME, Me.Name, _
                               Me.Location.X, Me.Location.Y, _
                               Me.Size.Width, Me.Size.Height)
    End If
    Call krprt_write()
  End Sub
  '************************************************************************************************
  '* 処理概要           krprt レコード追加
  '* 引数               なし 
  '* 戻り値             なし
  '* 備考               なし
  '************************************************************************************************
  Private Sub krprt_write()
    ' Saves the printer and range settings inside a transaction: an existing record for this user
    ' and form (select result 0) is updated in place, otherwise a new one is added; any error
    ' closes the recordset, rolls back and shows the error text.
    On Error GoTo write_error
    data_Connection.BeginTrans()
    Select Case krprt_ado_select(datPRT, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, SQL_USER_NAME, Me.Name)
      Case 0
      Case Else
        datPRT.AddNew()
    End Select
    datPRT.Fields("USR").Value = SQL_USER_NAME
    datPRT.Fields("CD").Value = Me.Name
    datPRT.Fields("NM").Value = prt_name
    datPRT.Fields("XPOS").Value = prt_xpos
    datPRT.Fields("YPOS").Value = prt_ypos
    datPRT.Fields("SCALE").Value = prt_scale
    ' suu_set turns the code text into a number, which frm_Load later pads back to seven digits.
    datPRT.Fields("CD3").Value = suu_set(xcd1.Text)
    datPRT.Fields("CD4").Value = suu_set(xcd2.Text)
    If xkb1.Checked = True Then
      datPRT.Fields("CD5").Value = 0
    Else
      datPRT.Fields("CD5").Value = 1
    End If
    If xkb2.Checked = True Then
      datPRT.Fields("CD6").Value = 0
    Else
      datPRT.Fields("CD6").Value = 1
    End If
    If xkb3.Checked = True Then
      datPRT.Fields("CD7").Value = 0
    Else
      datPRT.Fields("CD7").Value = 1
    End If
    If xkb4.Checked = True Then
      datPRT.Fields("CD8").Value = 0
    Else
      datPRT.Fields("CD8").Value = 1
    End If
    If xkb5.Checked = True Then
      datPRT.Fields("CD9").Value = 0
    Else
      datPRT.Fields("CD9").Value = 1
    End If
    datPRT.Update()
    Call ado_close(datPRT)
    data_Connection.CommitTrans()
    Exit Sub
' The recordset is closed before the rollback so no pending edit remains on it.
write_error:
    Call ado_close(datPRT)
    data_Connection.RollbackTrans()
    MsgBox(Err.Description & "ロールバックされました/内容は変更されていません", MsgBoxStyle.OkOnly, Me.Text)
  End Sub
  '************************************************************************************************
  '* 処理概要           終了処理
  '* 引数               なし 
  '* 戻り値             なし
  '* 備考               なし
  '************************************************************************************************
  Private Sub cmdClose_click()
    Me.Close()
  End Sub
  '************************************************************************************************
  '* 処理概要           検索処理
  '* 引数               なし
  '* 戻り値             なし
  '* 備考               なし
  '************************************************************************************************
  Private Sub kg_sarch()
    ' Starts the search window from the focused code field's value; win_job returning 1 means a
    ' code was chosen and w_key now holds it, which is written back in seven digits and focus
    ' moves forward (xcd1 to xcd2, xcd2 to xjob); any other result returns focus to the field.
    Dim w_key As Long
    If ipos = "xcd1" Then
      w_key = suu_set(xcd1.Text)
    Else
      w_key = suu_set(xcd2.Text)
    End If
    Dim w_left As Single
    Dim w_width As Single
    Dim w_top As Single
    Dim w_height As Single
    ' The search window keeps its own geometry under the key "<form name>:KgWin", read before and
    ' written after it is shown.
    Call krfrm_ado_pos_read(datFRM, SQL_USER_NAME, Me.Name & ":KgWin", w_left, w_top, w_width, w_height)
    If frmKgWin.win_job(w_left, w_top, w_width, w_height, w_key) = 1 Then
      If ipos = "xcd1" Then
        xcd1.Text = Format(w_key, "0000000")
        xcd2.Focus()
      Else
        xcd2.Text = Format(w_key, "0000000")
        xjob.Focus()
      End If
    Else
      Me.Pdata.Controls(ipos).Focus()
    End If
    Call krfrm_ado_pos_write(datFRM, SQL_USER_NAME, Me.Name & ":KgWin", w_left, w_top, w_width, w_height)
  End Sub
  ''' <summary>
  ''' Runs on every Pdata field entry: records the field in ipos and rebuilds the toolbar with close
  ''' (F1), search (F4) only for code fields, and run (F12).
  ''' </summary>
  Private Sub Pdata_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    ipos = Me.ActiveControl.Name
    mpos = 0
    Call toolbar_clr()
    Call toolbar_set(1, "終了", 1, Me.Text & "を終了します")
    If ipos = "xcd1" Or ipos = "xcd2" Or ipos = "xptcd" Then
      Call toolbar_set(4, "検索", 2, Me.Text & "の検索を実行します")
    End If
    Call toolbar_set(12, "実行", 3, Me.Text & "を実行します")
  End Sub

  ''' <summary>
  ''' The dialog edits copies, so when prt_job returns 0 the current settings are left untouched.
  ''' </summary>
  Private Sub mnuPrinterSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrinterSelect.Click
    Dim w_name As String = prt_name
    Dim w_xpos As Integer = prt_xpos
    Dim w_ypos As Integer = prt_ypos
    Dim w_scale As Integer = prt_scale
    If frmPrtSelect.prt_job(w_name, w_xpos, w_ypos, w_scale) <> 0 Then
      prt_name = w_name
      prt_xpos = w_xpos
      prt_ypos = w_ypos
      prt_scale = w_scale
      Call mnuPrinterSelect_Disp()
    End If
  End Sub

  Private Sub mnuPrinterSelect_Disp()
    ' Fixed-width caption; e.g. xpos 25, ypos 0 and scale 100 show as XPOS=00025 YPOS=00000
    ' SCALE=100.
    mnuPrinterSelect.Text = "プリンタ選択(" & prt_name & ") XPOS=" & Format(prt_xpos, "00000") & " YPOS=" & Format(prt_ypos, "00000") & " SCALE=" & Format(prt_scale, "000")
  End Sub

  ''' <summary>
  ''' Maps the xjob choice to the device code passed to m_blnfunOutPut (screen 5, printer 2, PDF 9)
  ''' and reports a False result; error 1042 resumes at the next statement and any other error ends
  ''' the sub without a message.
  ''' </summary>
  Private Sub cmdStart_Click()

    '   ***  個別処理  ***

    On Error GoTo run_err

    Select Case xjob.SelectedIndex
      Case 0
        If Me.m_blnfunOutPut(5) = False Then
          MsgBox("プレビューできません", MsgBoxStyle.Information, Me.Text)
        End If
      Case 1
        If Me.m_blnfunOutPut(2) = False Then
          MsgBox("印刷できません", MsgBoxStyle.Information, Me.Text)
        End If
      Case 2
        If Me.m_blnfunOutPut(9) = False Then
          MsgBox("PDF出力できません", MsgBoxStyle.Information, Me.Text)
        End If
    End Select

    On Error GoTo 0
    Exit Sub
run_err:
    If Err.Number = 1042 Then
      Resume Next
    End If
    On Error GoTo 0

  End Sub
  '************************************************************************************************
  '* 処理概要           ヘッダ印字処理
  '* 引数               なし
  '* 戻り値             なし
  '* 備考               ヘッダ印字開始時にコールされる
  '************************************************************************************************
  Private Sub print_init()
    ' Called before the first row of every page, including pages started by print_eop, so both
    ' branches advance print_page and reset print_cnt; on pages 2 to 4 it reads the current datRF
    ' row, so datRF must sit on the row the new page starts with.
    Select Case JivCtr.PageNo
      Case 1
        print_page = print_page + 1
        print_cnt = 0
        ' On form page 1 the copy index gives the title: copy 0 is the submission copy, copy 1 the
        ' customer copy.
        Select Case print_page_cnt
          Case 0
            JivCtr.SetFieldText("PTYPE", "提出用")
          Case Else
            JivCtr.SetFieldText("PTYPE", "取引先控")
        End Select
        JivCtr.SetFieldText("PSIME", Format(xsime.Value, "yyyy年MM月締"))
        JivCtr.SetFieldText("PYMD", Format(xymd.Value, "yyyy/MM/dd発行"))
        JivCtr.SetFieldText("PPAGE", Format(print_page, "#,##0") & "page")
        JivCtr.SetFieldText("IG_POST", IGtbl(0, 1))
        JivCtr.SetFieldText("IG_ADR1", IGtbl(0, 2))
        JivCtr.SetFieldText("IG_ADR2", IGtbl(0, 3))
        JivCtr.SetFieldText("IG_NM", IGtbl(0, 0) & " 様")
        JivCtr.SetFieldText("CF_POST", IGtbl(1, 1))
        JivCtr.SetFieldText("CF_ADR1", IGtbl(1, 2))
        JivCtr.SetFieldText("CF_ADR2", IGtbl(1, 3))
        JivCtr.SetFieldText("CF_NM", IGtbl(1, 0))
        JivCtr.SetFieldText("CF_TEL", IGtbl(1, 4))
        JivCtr.SetFieldText("CF_BK", IGtbl(1, 6))
        JivCtr.SetFieldText("CF_BK_NO", IGtbl(1, 7))
        JivCtr.SetFieldText("CF_BK_NM", IGtbl(1, 8))
        JivCtr.SetFieldText("CF_COM", IGtbl(0, 9))
      Case 2, 3, 4
        print_page = print_page + 1
        print_cnt = 0
        Select Case JivCtr.PageNo
          Case 2
            JivCtr.SetFieldText("PTYPE", "取引先控")
          Case 3
            JivCtr.SetFieldText("PTYPE", "作業所等控")
          Case 4
            JivCtr.SetFieldText("PTYPE", "経理伝票用")
        End Select
        JivCtr.SetFieldText("PSIME", Format(xsime.Value, "yyyy年MM月締"))
        JivCtr.SetFieldText("PYMD", Format(xymd.Value, "yyyy/MM/dd発行"))
        JivCtr.SetFieldText("PPAGE", Format(print_page, "#,##0") & "page")
        JivCtr.SetFieldText("CF_NM", IGtbl(1, 0))
        JivCtr.SetFieldText("RF_KG_CD", Format(ado_set(datRF, "RF_KG_CD"), "0000000"))
        JivCtr.SetFieldText("RF_KG_NM", ado_set(datRF, "RF_KG_NM"))
        ' Quantities appear only on the first page of a code and only when RF_KG_SUU1 is non-zero.
        If print_kg_flg = 0 Then
          If ado_set(datRF, "RF_KG_SUU1") <> 0 Then
            JivCtr.SetFieldText("RF_KG_SUU1", Format(ado_set(datRF, "RF_KG_SUU1"), "#,##0"))
            JivCtr.SetFieldText("RF_KG_SUU2", Format(ado_set(datRF, "RF_KG_SUU2"), "#,##0"))
            JivCtr.SetFieldText("RF_KG_SUU3", Format(ado_set(datRF, "RF_KG_SUU3"), "#,##0"))
            JivCtr.SetFieldText("RF_KG_SUU4", Format(ado_set(datRF, "RF_KG_SUU4"), "#,##0"))
            JivCtr.SetFieldText("RF_KG_SUU5", Format(ado_set(datRF, "RF_KG_SUU5"), "#,##0"))
          End If
        End If
    End Select
  End Sub
  '************************************************************************************************
  '* 処理概要           フッタ印字処理
  '* 引数               なし
  '* 戻り値             なし
  '* 備考               フッタ印字終了時にコールされる
  '************************************************************************************************
  Private Sub print_eop()
    ' Page 1 holds 12 grid rows and pages 2 to 4 hold 28; when the page is full it is emitted and
    ' a new header started before the next row is added, e.g. on page 1 the 13th row sees
    ' print_cnt 12, the page is drawn, print_cnt returns to 0 and the row becomes row 1 of the
    ' next page.
    Select Case JivCtr.PageNo
      Case 1
        If print_cnt >= 12 Then
          Call print_job()
          Call print_init()
        End If
      Case 2, 3, 4
        If print_cnt >= 28 Then
          Call print_job()
          Call print_init()
        End If
    End Select
  End Sub
  Private Sub print_job()
    ' Draws the filled form, then opens a new page for the next header.
    Call JivCtr.DrawForm()
    Call JivCtr.NewPage()
  End Sub
  '************************************************************************************************
  '* 処理概要           画面／プリンタ出力処理
  '* 引数               Integer値パラメータ出力デバイス
  '* 戻り値             True：正常常了 False：エラー
  '* 備考               出力デバイスの設定
  '************************************************************************************************
  Private Function m_blnfunOutPut(ByRef iOutDevice As Short) As Boolean

    ' Sets up JivCtr, runs the summary pass (copies 0 and 1) and the detail pass (copies 2 to 4),
    ' then finishes the job; it returns True only when it reaches the end, while other errors
    ' abort the job, close datRF and return False.
    Dim w_dbl_hk(3) As Double
    Dim blnJiv As Boolean
    Dim w_sql As String
    Dim i As Short
    Dim w_cnt As Long
    Dim w_key As String

    On Error GoTo run_err

    '   ***  印刷開始  ***
    m_blnfunOutPut = False
    blnJiv = False

    '   ***  列区切り設定  ***
    w_key = vbTab

    '   ***  印刷開始  ***
    JivCtr.OutDevice = iOutDevice
    '   narrow
    JivCtr.PageNo = MC_PAGENO
    JivCtr.PageKey = MC_PAGEKEY
    JivCtr.FormScale = prt_scale
    JivCtr.LeftMargin = MC_XMARGIN
    JivCtr.TopMargin = MC_YMARGIN
    JivCtr.ColorMode = MC_COLORMODE
    JivCtr.CharOverFlow = MC_FIELDOVERFLOW
    JivCtr.NumOverFlow = MC_REPLACECHAR
    JivCtr.FormPath = MC_FORMPATH
    JivCtr.ImagePath = MC_IMAGEPATH
    '   wide
    Select Case xjob.SelectedIndex
      Case 0
        JivCtr.DrawFormMode = 1
        JivCtr.ImageFileName = MC_OUTFILE
      Case 1
        JivCtr.DrawFormMode = 1
      Case 2
        JivCtr.DrawFormMode = 1
        JivCtr.OutFileName = MC_PDFFILE
    End Select
    JivCtr.GridSeparator = w_key
    JivCtr.PrinterName = prt_name
    JivCtr.LeftMargin = prt_xpos
    JivCtr.TopMargin = prt_ypos
    JivCtr.SetPrinter = 3
    JivCtr.FormName = LCase(My.Application.Info.DirectoryPath) & "\rptSk.jfm"
    JivCtr.ImageWidth = 21000
    JivCtr.ImageHeight = 29700
    JivCtr.PrinterDevMode = "1,9"
    JivCtr.Start()

    blnJiv = True

    '   *** 印刷データ取得ループ ***
    w_sql = "select * from RF"
    w_sql = w_sql & " where RF_SEQ=1 and RF_SIME=" & Format(xsime.Value, "yyyyMM") & " and RF_KG_CD>=" & Format(suu_set(xcd1.Text), "0000000") & " and RF_KG_CD<=" & Format(suu_set(xcd2.Text), "0000000")
    w_sql = w_sql & " ORDER BY RF_KG_CD ASC"
    Call ado_open(datRF, w_sql, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
    print_page_cnt = 0
    ' Each checked summary copy rewinds datRF, restarts page numbering and zeroes the totals, so
    ' copies 0 and 1 print the same rows.
    Do While print_page_cnt <= 1
      If (print_page_cnt = 0 And xkb1.Checked = True) Or _
         (print_page_cnt = 1 And xkb2.Checked = True) Then
        print_flg = 0
        print_page = 0
        JivCtr.PageNo = 1
        For i = 0 To 2
          w_dbl_hk(i) = 0
        Next i
        If ado_movefirst(datRF) = 0 Then
          Do Until datRF.EOF
            sbar.Text = "現在(" + Format(ado_set(datRF, "RF_KG_CD"), "0000000") + ")" + ado_set(datRF, "RF_KG_NM") + "を処理しています"
            sbar.Refresh()
            If print_flg = 0 Then
              Call print_init()
            Else
              Call print_eop()
            End If
            print_cnt = print_cnt + 1
            JivCtr.SetFieldGrid("RF_KG_CD", print_cnt, Format(ado_set(datRF, "RF_KG_CD"), "0000000"))
            JivCtr.SetFieldGrid("RF_KG_NM", print_cnt, ado_set(datRF, "RF_KG_NM"))
            JivCtr.SetFieldGrid("RF_GSUU1", print_cnt, Format(ado_set(datRF, "RF_GSUU1"), "0"))
            JivCtr.SetFieldGrid("RF_GSUU2", print_cnt, Format(ado_set(datRF, "RF_GSUU2"), "0"))
            JivCtr.SetFieldGrid("RF_GSUU3", print_cnt, Format(ado_set(datRF, "RF_GSUU3"), "0"))
            ' Totals run over every code in the copy and are written after the loop into grid row
            ' 13, the row below the 12 data rows on the last page; e.g. GSUU1 values 5, 0 and 7
            ' give 12.
            w_dbl_hk(0) = w_dbl_hk(0) + ado_set(datRF, "RF_GSUU1")
            w_dbl_hk(1) = w_dbl_hk(1) + ado_set(datRF, "RF_GSUU2")
            w_dbl_hk(2) = w_dbl_hk(2) + ado_set(datRF, "RF_GSUU3")
            print_flg = 1
            datRF.MoveNext()
          Loop
        End If
        ' A copy with no rows emits no page.
        If print_flg <> 0 Then
          JivCtr.SetFieldGrid("RF_GSUU1", 13, Format(w_dbl_hk(0), "0"))
          JivCtr.SetFieldGrid("RF_GSUU2", 13, Format(w_dbl_hk(1), "0"))
          JivCtr.SetFieldGrid("RF_GSUU3", 13, Format(w_dbl_hk(2), "0"))
          Call print_job()
        End If
      End If
      print_page_cnt = print_page_cnt + 1
    Loop
    Call ado_close(datRF)

    ' The detail pass reads every RF_SEQ for each code, ordered by code and then sequence, so each
    ' code's rows are contiguous with sequence 1 first.
    w_sql = "select * from RF"
    w_sql = w_sql & " where RF_SIME=" & Format(xsime.Value, "yyyyMM") & " and RF_KG_CD>=" & Format(suu_set(xcd1.Text), "0000000") & " and RF_KG_CD<=" & Format(suu_set(xcd2.Text), "0000000")
    w_sql = w_sql & " ORDER BY RF_KG_CD ASC,RF_SEQ ASC"
    Call ado_open(datRF, w_sql, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
    print_page_cnt = 2
    Do While print_page_cnt <= 4
      If (print_page_cnt = 2 And xkb3.Checked = True) Or _
         (print_page_cnt = 3 And xkb4.Checked = True) Or _
         (print_page_cnt = 4 And xkb5.Checked = True) Then
        print_flg = 0
        print_page = 0
        print_kg_flg = 0
        ' Copies 2 to 4 print on form pages 2 to 4 respectively.
        JivCtr.PageNo = print_page_cnt
        For i = 0 To 2
          w_dbl_hk(i) = 0
        Next i
        ' w_cnt holds the previous row's code; a change of code closes the previous code's page
        ' with its two saved values in grid rows 29 and 30, resets print_kg_flg and starts a new
        ' page, while the same code only breaks the page when 28 rows are full.
        w_cnt = 0
        If ado_movefirst(datRF) = 0 Then
          Do Until datRF.EOF
            sbar.Text = "現在(" + Format(ado_set(datRF, "RF_KG_CD"), "0000000") + ")" + ado_set(datRF, "RF_KG_NM") + "を処理しています"
            sbar.Refresh()
            If print_flg = 0 Then
              Call print_init()
            Else
              If w_cnt <> ado_set(datRF, "RF_KG_CD") Then
                JivCtr.SetFieldGrid("RF_GAK", 29, Format(w_dbl_hk(0), "0"))
                JivCtr.SetFieldGrid("RF_GAK", 30, Format(w_dbl_hk(1), "0"))
                Call print_job()
                print_kg_flg = 0
                Call print_init()
              Else
                Call print_eop()
              End If
            End If
            print_cnt = print_cnt + 1
            JivCtr.SetFieldGrid("RF_YMD", print_cnt, ado_set(datRF, "RF_YMD"))
            JivCtr.SetFieldGrid("RF_YMD2", print_cnt, ado_set(datRF, "RF_YMD2"))
            JivCtr.SetFieldGrid("RF_COM", print_cnt, ado_set(datRF, "RF_COM"))
            ' \ 1 gives the value as a whole number, so integers print without decimals and
            ' fractions with two; e.g. 3 gives "3" and 2.5 gives "2.50".
            If ado_set(datRF, "RF_SUU") = ado_set(datRF, "RF_SUU") \ 1 Then
              JivCtr.SetFieldGrid("RF_SUU", print_cnt, Format(ado_set(datRF, "RF_SUU"), "#,##0"))
            Else
              JivCtr.SetFieldGrid("RF_SUU", print_cnt, Format(ado_set(datRF, "RF_SUU"), "#,##0.00"))
            End If
            If ado_set(datRF, "RF_TAN") = ado_set(datRF, "RF_TAN") \ 1 Then
              JivCtr.SetFieldGrid("RF_TAN", print_cnt, Format(ado_set(datRF, "RF_TAN"), "#,##0"))
            Else
              JivCtr.SetFieldGrid("RF_TAN", print_cnt, Format(ado_set(datRF, "RF_TAN"), "#,##0.00"))
            End If
            JivCtr.SetFieldGrid("RF_GAK", print_cnt, Format(ado_set(datRF, "RF_GAK"), "0"))
            ' Sequence 1 carries the code's GSUU2 and GSUU3, kept for rows 29 and 30 of that
            ' code's last page.
            If ado_set(datRF, "RF_SEQ") = 1 Then
              w_dbl_hk(0) = ado_set(datRF, "RF_GSUU2")
              w_dbl_hk(1) = ado_set(datRF, "RF_GSUU3")
            End If
            w_cnt = ado_set(datRF, "RF_KG_CD")
            print_flg = 1
            print_kg_flg = 1
            datRF.MoveNext()
          Loop
        End If
        ' The last code in the copy has no following code change, so its values and page are
        ' emitted here.
        If print_flg <> 0 Then
          JivCtr.SetFieldGrid("RF_GAK", 29, Format(w_dbl_hk(0), "0"))
          JivCtr.SetFieldGrid("RF_GAK", 30, Format(w_dbl_hk(1), "0"))
          Call print_job()
        End If
      End If
      print_page_cnt = print_page_cnt + 1
    Loop
    Call ado_close(datRF)

    ' print_flg still 0 here means the last copy run printed nothing.
    If print_flg = 0 Then
      MsgBox("対象データがありません", MsgBoxStyle.Information, Me.Text)
    End If

    ' Clears the status bar and lets the window repaint before the job is finished.
    sbar.Text = ""
    Application.DoEvents()

    ' Once the job is ended, device 5 opens the preview of MC_OUTFILE and device 9 saves the PDF
    ' and opens it with the program associated with .pdf files.
    JivCtr.End()
    blnJiv = False
    If iOutDevice = 5 Then
      Call preview_job()
    End If
    If iOutDevice = 9 Then
      JivCtr.SaveFile()
      System.Diagnostics.Process.Start(MC_PDFFILE)
    End If
    m_blnfunOutPut = True
    On Error GoTo 0
    Exit Function

' JivCtr is aborted only if Start was reached; error 1042 resumes at the next statement instead.
run_err:
    If Err.Number = 1042 Then
      Resume Next
    End If
    If blnJiv Then
      JivCtr.Abort()
    End If
    Call ado_close(datRF)
    On Error GoTo 0

  End Function
  '************************************************************************************************
  '* 処理概要           プレビュー処理
  '* 引数               無し
  '* 戻り値             無し
  '* 備考               無し
  '************************************************************************************************
  Private Sub preview_job()
    ' Shows MC_OUTFILE in the preview window, whose geometry is kept under "<form
    ' name>:frmJivPre".
    Dim w_left As Single
    Dim w_width As Single
    Dim w_top As Single
    Dim w_height As Single

    Call krfrm_ado_pos_read(datFRM, SQL_USER_NAME, Me.Name & ":frmJivPre", w_left, w_top, w_width, w_height)
    Call frmJiveView.jiv_preview(w_left, w_top, w_width, w_height, MC_OUTFILE, Me.Text)
    Call krfrm_ado_pos_write(datFRM, SQL_USER_NAME, Me.Name & ":frmJivPre", w_left, w_top, w_width, w_height)

  End Sub

  ''' <summary>
  ''' Prints blank forms straight to the printer without reading RF: one page per checked copy, with
  ''' empty date and page fields, and the address blocks only on page-1 copies.
  ''' </summary>
  Private Sub 白紙印刷ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 白紙印刷ToolStripMenuItem.Click

    '   ***  個別処理  ***
    Dim blnJiv As Boolean
    Dim w_key As String

    On Error GoTo run_err

    '   ***  プレビュー名設定  ***
    JivCtr.ImageFileName = MC_OUTFILE

    '   ***  印刷開始  ***
    blnJiv = False

    '   ***  列区切り設定  ***
    w_key = vbTab

    '   ***  印刷開始  ***
    JivCtr.OutDevice = 2
    '   narrow
    JivCtr.PageNo = MC_PAGENO
    JivCtr.PageKey = MC_PAGEKEY
    JivCtr.FormScale = prt_scale
    JivCtr.LeftMargin = MC_XMARGIN
    JivCtr.TopMargin = MC_YMARGIN
    JivCtr.ColorMode = MC_COLORMODE
    JivCtr.CharOverFlow = MC_FIELDOVERFLOW
    JivCtr.NumOverFlow = MC_REPLACECHAR
    JivCtr.FormPath = MC_FORMPATH
    JivCtr.ImagePath = MC_IMAGEPATH
    '   wide
    JivCtr.DrawFormMode = 1
    JivCtr.GridSeparator = w_key
    JivCtr.PrinterName = prt_name
    JivCtr.LeftMargin = prt_xpos
    JivCtr.TopMargin = prt_ypos
    JivCtr.SetPrinter = 3
    JivCtr.FormName = LCase(My.Application.Info.DirectoryPath) & "\rptSk.jfm"
    JivCtr.ImageWidth = 21000
    JivCtr.ImageHeight = 29700
    JivCtr.PrinterDevMode = "1,9"
    JivCtr.Start()

    blnJiv = True

    '   *** 印刷データ取得ループ ***
    print_page_cnt = 0
    Do While print_page_cnt <= 1
      If (print_page_cnt = 0 And xkb1.Checked = True) Or _
         (print_page_cnt = 1 And xkb2.Checked = True) Then
        print_flg = 0
        print_page = 0
        JivCtr.PageNo = 1
        Select Case print_page_cnt
          Case 0
            JivCtr.SetFieldText("PTYPE", "提出用")
          Case Else
            JivCtr.SetFieldText("PTYPE", "取引先控")
        End Select
        JivCtr.SetFieldText("PSIME", "    年   月締")
        JivCtr.SetFieldText("PYMD", "    /   /   発行")
        JivCtr.SetFieldText("PPAGE", "page")
        JivCtr.SetFieldText("IG_POST", IGtbl(0, 1))
        JivCtr.SetFieldText("IG_ADR1", IGtbl(0, 2))
        JivCtr.SetFieldText("IG_ADR2", IGtbl(0, 3))
        JivCtr.SetFieldText("IG_NM", IGtbl(0, 0) & " 様")
        JivCtr.SetFieldText("CF_POST", IGtbl(1, 1))
        JivCtr.SetFieldText("CF_ADR1", IGtbl(1, 2))
        JivCtr.SetFieldText("CF_ADR2", IGtbl(1, 3))
        JivCtr.SetFieldText("CF_NM", IGtbl(1, 0))
        JivCtr.SetFieldText("CF_TEL", IGtbl(1, 4))
        JivCtr.SetFieldText("CF_BK", IGtbl(1, 6))
        JivCtr.SetFieldText("CF_BK_NO", IGtbl(1, 7))
        JivCtr.SetFieldText("CF_BK_NM", IGtbl(1, 8))
        JivCtr.SetFieldText("CF_COM", IGtbl(0, 9))
        Call print_job()
        print_flg = 1
      End If
      print_page_cnt = print_page_cnt + 1
    Loop

    ' Each checked detail copy prints its form page with only the title, placeholders and issuer
    ' name; print_page is not reset between these copies.
    print_page_cnt = 2
    Do While print_page_cnt <= 4
      If (print_page_cnt = 2 And xkb3.Checked = True) Or _
         (print_page_cnt = 3 And xkb4.Checked = True) Or _
         (print_page_cnt = 4 And xkb5.Checked = True) Then
        JivCtr.PageNo = print_page_cnt
        print_page = print_page + 1
        print_cnt = 0
        Select Case JivCtr.PageNo
          Case 2
            JivCtr.SetFieldText("PTYPE", "取引先控")
          Case 3
            JivCtr.SetFieldText("PTYPE", "作業所等控")
          Case 4
            JivCtr.SetFieldText("PTYPE", "経理伝票用")
        End Select
        JivCtr.SetFieldText("PSIME", "    年   月締")
        JivCtr.SetFieldText("PYMD", "    /   /   発行")
        JivCtr.SetFieldText("PPAGE", "page")
        JivCtr.SetFieldText("CF_NM", IGtbl(1, 0))
        Call print_job()
        print_flg = 1
      End If
      print_page_cnt = print_page_cnt + 1
    Loop

    ' print_flg stays 0 only when no copy is checked.
    If print_flg = 0 Then
      MsgBox("対象データがありません", MsgBoxStyle.Information, Me.Text)
    End If

    sbar.Text = ""
    Application.DoEvents()

    JivCtr.End()
    blnJiv = False

    On Error GoTo 0
    Exit Sub

' JivCtr is aborted only if Start was reached; error 1042 resumes at the next statement.
run_err:
    If Err.Number = 1042 Then
      Resume Next
    End If
    If blnJiv Then
      JivCtr.Abort()
    End If
    On Error GoTo 0

  End Sub

End Class
