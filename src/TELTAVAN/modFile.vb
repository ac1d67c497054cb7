''' <summary>
''' Stores and restores each user's form position and size in the KRFRM table, looks up rows in
''' KRPRT, CF, KG and RF through ADO recordsets, and exports a ListView to a tab-separated text
''' file. Every select helper first closes the recordset it is given, then opens a new client-side
''' one on data_Connection with the requested cursor and lock types. It returns 0 when the cursor is
''' on a first row and 9 when there is no row or an error occurs. The recordset stays open for the
''' caller, who must release it with ado_close; krfrm_ado_pos_read, krfrm_ado_pos_write and kg_set
''' do this themselves.
''' </summary>
Module modFile
    '形状座標読込処理 2009/04/06
    Public Sub krfrm_ado_pos_read(ByRef dDT As ADODB.Recordset, ByRef username As String, _
                                  ByRef formname As String, ByRef xpos As Single, ByRef ypos As Single, ByRef xlen As Single, ByRef ylen As Single)

        'レコードの検索 2009/04/06
        If krfrm_ado_select(dDT, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly, username, formname) <> 9 Then

            ' Reached only when a KRFRM row exists for this user and form.
            xpos = ado_set(dDT, "XPOS")
            ypos = ado_set(dDT, "YPOS")

            xlen = ado_set(dDT, "XLEN")
            ylen = ado_set(dDT, "YLEN")

            'エラー処理 2007/08/29
            If xlen = 0 And ylen = 0 Then
                ' A stored size of 0 by 0 counts as unset, so the position is zeroed as well and
                ' the caller gets four zeros, the same as for a missing row.
                xpos = 0
                ypos = 0
            End If

        Else
            ' Select returned 9, meaning no row or a failed query, so all four outputs are reset
            ' to 0 rather than left holding the caller's values.
            xpos = 0
            ypos = 0

            xlen = 0
            ylen = 0

        End If

        'ADOコネクションのクローズ 2009/04/06
        ado_close(dDT)

    End Sub

    '形状座標書込処理 2009/04/06
    Public Sub krfrm_ado_pos_write(ByRef dDT As ADODB.Recordset, ByRef username As String, _
                                   ByRef formname As String, ByRef xpos As Single, ByRef ypos As Single, ByRef xlen As Single, ByRef ylen As Single)

        'レコードの検索 2009/04/06
        If krfrm_ado_select(dDT, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, username, formname) = 9 Then dDT.AddNew()

        'レコードのUpadate 2009/04/06
        dDT.Fields("USR").Value = username
        ' With no matching row a new one is added; otherwise the first match is overwritten.
        dDT.Fields("CD").Value = formname

        ' Position and size are written exactly as passed, with no range check.
        dDT.Fields("XPOS").Value = xpos
        dDT.Fields("YPOS").Value = ypos

        ' KBN is forced to 0 on every write, whether the row is new or existing.
        dDT.Fields("KBN").Value = 0

        dDT.Fields("XLEN").Value = xlen
        dDT.Fields("YLEN").Value = ylen

        ' Update commits either the AddNew row or the edit to the first matching row, through the
        ' dynamic cursor and optimistic lock requested above.
        dDT.Update()

        'ADOコネクションのクローズ 2009/04/06
        ado_close(dDT)

    End Sub

    'デフォルトレコード検索 2009/04/06
    Public Function krfrm_ado_select(ByRef dDT As ADODB.Recordset, ByRef ct As Short, ByRef lt As Short, ByRef usr As String, ByRef cd As String) As Short

        ' Any error in close, open or positioning jumps to the handler and yields 9, so callers
        ' cannot tell a failed query from an empty result. Single quotes in usr and cd are doubled
        ' before being put in the SQL text, so O'K is sent as 'O''K'.
        On Error GoTo ErrorHandler

        'ADOコネクションのクローズ 2009/04/06
        ado_close(dDT)

        'ADOコネクションのオープン
        ado_open(dDT, "select * from KRFRM where USR='" & Replace(usr, "'", "''") & "' and CD='" & Replace(cd, "'", "''") & "'", ct, lt)

        'レコードポインターの移動(最初のレコードへ移動、移動出来ない場合にはEOFにセット) 2009/04/06
        If ado_movefirst(dDT) = 0 Then

            'プログラムの終了
            Return 0

        Else

            'プログラムの終了
            Return 9

        End If

ErrorHandler:
        'プログラムの終了
        Return 9

    End Function

    'デフォルトレコード検索 2009/04/06
    Public Function krprt_ado_select(ByRef dDT As ADODB.Recordset, ByRef ct As Short, ByRef lt As Short, ByRef usr As String, ByRef cd As String) As Short

        ' Same as krfrm_ado_select but against KRPRT, with the same quote doubling and the same
        ' 0/9 results.
        On Error GoTo ErrorHandler

        'ADOコネクションのクローズ 2009/04/06
        ado_close(dDT)

        'ADOコネクションのオープン
        ado_open(dDT, "select * from KRPRT where USR='" & Replace(usr, "'", "''") & "' and CD='" & Replace(cd, "'", "''") & "'", ct, lt)

        'レコードポインターの移動(最初のレコードへ移動、移動出来ない場合にはEOFにセット) 2009/04/06
        If ado_movefirst(dDT) = 0 Then

            'プログラムの終了
            Return 0

        Else

            'プログラムの終了
            Return 9

        End If

ErrorHandler:
        'プログラムの終了
        Return 9

    End Function

    'ADOコネクションのオープン
    Public Sub ado_open(ByRef dDT As ADODB.Recordset, ByRef tblname As String, ByRef ct As Short, ByRef lt As Short)

        ' A new Recordset always replaces the reference, so the previous one must already have
        ' been closed through ado_close or it is only dropped.
        dDT = New ADODB.Recordset()

        With dDT
            ' A client-side cursor gives an accurate RecordCount, which cf_select, kg_select and
            ' rf_select rely on to detect an empty result.
            .CursorLocation = ADODB.CursorLocationEnum.adUseClient
            .CursorType = ct
            .LockType = lt

            Call .Open(tblname, data_Connection)
        End With

    End Sub

    'ADOコネクションのクローズ
    Public Sub ado_close(ByRef dDT As ADODB.Recordset)

        ' Closing a recordset that is Nothing or already closed raises an error that is skipped;
        ' execution also falls through into the handler, so the reference is cleared on both
        ' paths.
        On Error GoTo ErrorHandler

        dDT.Close()

ErrorHandler:

        dDT = Nothing

    End Sub

    'レコードポインターの移動(最初のレコードへ移動、移動出来ない場合にはEOFにセット)
    Public Function ado_movefirst(ByRef dDT As ADODB.Recordset) As Short

        ' On an empty recordset MoveFirst raises an error and 9 is returned. Otherwise
        ' MovePrevious goes to BOF and the second MoveFirst brings the cursor back, leaving it on
        ' the first row.
        On Error GoTo ErrorHandler

        With dDT
            'カレントレコードポインターの後ろへの移動
            .MoveFirst()

            'ポインターポジションの記録
            .MovePrevious()

            'ファイルの先頭レコードポインターの処理
            If .BOF Then .MoveFirst()
        End With
        'プログラムの終了
        Return 0

ErrorHandler:
        'プログラムの終了
        Return 9

    End Function

    'レコードポインターの移動(最終レコードへ移動、移動出来ない場合にはBOFにセット)
    Public Function ado_movelast(ByRef dDT As ADODB.Recordset) As Short

        ' Mirror of ado_movefirst: an empty recordset makes MoveLast fail and return 9, and
        ' MoveNext past the end is undone by a second MoveLast.
        On Error GoTo ErrorHandler

        With dDT
            'カレントレコードポインターの後ろへの移動
            .MoveLast()

            'ポインターポジションの記録
            .MoveNext()

            'ファイルの先頭レコードポインターの処理
            If .EOF Then .MoveLast()
        End With

        'プログラムの終了
        Return 0

ErrorHandler:
        'プログラムの終了
        Return 9

    End Function

    'デフォルトレコード検索 
    Public Function cf_select(ByRef dDT As ADODB.Recordset, ByRef ct As Short, ByRef lt As Short, ByRef cd As Short) As Short

        On Error GoTo ErrorHandler

        'ADOコネクションのクローズ
        ado_close(dDT)

        'ADOコネクションのオープン
        ado_open(dDT, "select * from CF where CF_CD=" & Format(cd, "00"), ct, lt)

        ' RecordCount 0 gives 9; otherwise the cursor is put on the first row. The code is padded
        ' to two digits, for example 5 becomes 05, and compared without quotes.
        If dDT.RecordCount = 0 Then
            cf_select = 9
            Exit Function
        Else
            dDT.MoveFirst()
            cf_select = 0
        End If
        Exit Function

ErrorHandler:
        'プログラムの終了
        Return 9

    End Function

    'デフォルトレコード検索 2009/03/30
    Public Function kg_select(ByRef dDT As ADODB.Recordset, ByRef ct As Short, ByRef lt As Short, ByRef cd As Long) As Short

        ' The code is padded to seven digits, for example 123 becomes 0000123; the result codes
        ' are the same as cf_select.
        On Error GoTo ErrorHandler

        'ADOコネクションのクローズ 2009/03/30
        ado_close(dDT)

        'ADOコネクションのオープン 2009/03/30
        ado_open(dDT, "select * from KG where KG_CD=" & Format(cd, "0000000"), ct, lt)

        If dDT.RecordCount = 0 Then
            kg_select = 9

            Exit Function
        Else
            dDT.MoveFirst()

            kg_select = 0
        End If

        Exit Function

ErrorHandler:
        'プログラムの終了 2009/03/30
        Return 9

    End Function

    'フィールド値抽出処理 2009/04/02
    Public Function kg_set(ByRef dDT As ADODB.Recordset, ByRef cd As Long) As String

        Dim ret As String

        'レコードの検索 2009/04/02
        ret = ""
        ' Returns KG_NM of the first match, or an empty string when no row exists or the query
        ' fails.
        If kg_select(dDT, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly, cd) = 0 Then ret = ado_set(dDT, "KG_NM")

        'ADOコネクションのクローズ 2009/03/30
        ado_close(dDT)

        Return ret

    End Function

    'デフォルトレコード検索 2009/03/30
    Public Function rf_select(ByRef dDT As ADODB.Recordset, ByRef ct As Short, ByRef lt As Short, ByRef sime As Long, ByRef cd As Long) As Short

        ' Matches on RF_SIME padded to six digits and RF_KG_CD padded to seven. Rows come sorted
        ' by RF_SEQ ascending, so the caller reads them in sequence from the first row.
        On Error GoTo ErrorHandler

        'ADOコネクションのクローズ 2009/03/30
        ado_close(dDT)

        'ADOコネクションのオープン 2009/03/30
        ado_open(dDT, "select * from RF where RF_SIME=" & Format(sime, "000000") & " and RF_KG_CD=" & Format(cd, "0000000") & " order by RF_SEQ ASC", ct, lt)

        If dDT.RecordCount = 0 Then
            rf_select = 9

            Exit Function
        Else
            dDT.MoveFirst()

            rf_select = 0
        End If

        Exit Function

ErrorHandler:
        ' Errors give 9, like the other select helpers.
        rf_select = 9

        Exit Function

    End Function

    'ListViewの内容をテキストデータ化する。 2009/04/30
    Public Sub ListView_To_Text(ByRef xlist As System.Windows.Forms.ListView)

        ' Any error, such as a row with fewer subitems than columns, ends the export: the file is
        ' closed and the error is shown.
        On Error GoTo ErrorHandler

        Dim SaveFileDialog1 As New System.Windows.Forms.SaveFileDialog
        Dim line_text As String
        Dim swTEXT As System.IO.StreamWriter
        Dim lp As Integer, lp2 As Integer

        'ダイアログボックスの初期設定 2009/04/30
        With SaveFileDialog1

            'ダイアログボックスのタイトル 2009/04/30
            .Title = "汎用データファイル選択"

            '初期表示ファイル名 2009/04/30
            .FileName = "*.TXT"

            '[ファイルの種類]に表示するフィルタ 2009/04/30
            .Filter = "汎用データファイル (*.TXT)|*.TXT|すべてのファイル (*.*)|*.*"

            ' DefaultExt adds .TXT when the user types a name without an extension.
            .DefaultExt = "TXT"

            '初期表示フォルダ 2009/04/30
            .InitialDirectory = cfg_set(LCase(Application.LocalUserAppDataPath) & "\" & "HBSYS.CFG", "[TEXT_PATH]")

            'ダイアログボックスの表示 2009/04/30
            .ShowDialog()

            'ファイルが選択された場合の処理 2009/04/30
            If .FileName <> "*.TXT" Then

                ' The dialog result is not checked; a cancel is detected because FileName still
                ' holds the initial *.TXT.
                line_text = ""

                'フィールド見出し出力 2009/04/30
                For lp = 1 To xlist.Columns.Count
                    ' Columns are joined with tabs in column order, giving a header such as
                    ' A<tab>B<tab>C.
                    If lp <> 1 Then line_text = line_text & vbTab
                    line_text = line_text & xlist.Columns(lp - 1).Text
                Next

                'オープン 2009/04/30
                swTEXT = My.Computer.FileSystem.OpenTextFileWriter(.FileName, False, System.Text.Encoding.GetEncoding(932))

                'フィールド見出し出力 2009/04/30
                swTEXT.WriteLine(line_text)

                'フィールド内容出力 2009/04/30
                For lp = 1 To xlist.Items.Count
                    ' With MultiSelect off every row is exported; with it on only checked rows are
                    ' written.
                    If xlist.MultiSelect = False Or xlist.Items(lp - 1).Checked Then
                        line_text = ""

                        ' SubItems(0) is the item's own text, so each row lines up with the header
                        ' columns.
                        For lp2 = 1 To xlist.Columns.Count
                            If lp2 <> 1 Then line_text = line_text & vbTab
                            line_text = line_text & xlist.Items(lp - 1).SubItems(lp2 - 1).Text
                        Next

                        swTEXT.WriteLine(line_text)
                    End If
                Next

                ' The file is opened in overwrite mode, so any existing file at that path is
                ' replaced.
                swTEXT.Close()

                MsgBox("(" & .FileName & ")" & "の保存が終了しました", , "汎用データ保存処理")
            End If
        End With
        Exit Sub

ErrorHandler:
        ' swTEXT is Nothing when the error happened before the file was opened, so it is only
        ' closed if it was created.
        If Not swTEXT Is Nothing Then swTEXT.Close()
        MsgBox(Err.Description & "/保存できませんでした", , "汎用データ保存処理")

    End Sub
End Module
