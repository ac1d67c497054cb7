' A modal lookup window for KG records: win_job places and sizes it, fills a list with one page of
' codes and names, and shows it as a dialog until a row is picked or the window is closed. Each
' page is a new TOP query built by ado_open_job from the code box, an anchor code and the name
' filters. win_next copies up to tblmax rows into the list and records the first and last codes in
' datacd, which the paging and resize handlers use as anchors. The chosen code, the result kind
' and the final window geometry go back through win_job's ByRef arguments and return value.
Imports ADODB


Public Class frmKgWin
    Inherits TELTAVAN.frmBaseWin

    ''' <summary>
    ''' Returned by win_job. It is reset to 0 before the dialog opens and set to 1 only when a row
    ''' is chosen, so the initial 9 is never returned.
    ''' </summary>
    Private rtnkbn As Short = 9
    Private rtncd As Long
    Private tblmax As Short
    ''' <summary>
    ''' Only index 0 (code of the first listed row) and index 1 (code of the last listed row) are
    ''' used. They anchor the previous-page query, the next-page query and the reload after a
    ''' resize.
    ''' </summary>
    Private datacd(2) As Long
    ''' <summary>
    ''' Rows on the current page. 0 means no page has been loaded yet, which blocks backward paging
    ''' and the resize reload.
    ''' </summary>
    Private datamax As Short
    Private datDT As ADODB.Recordset
    Private base_xlen As Single
    Private base_xpos As Single
    Private base_ypos As Single
    Private base_ylen As Single

    Private Sub Fnc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xb1.Click, xb2.Click, xb3.Click
        Select Case sender.name
            Case "xb1"
                Call cmdClose_click()
            Case "xb2"
                Call cmdSarch_Click()
            Case "xb3"
                Call cmdSelect_Click()
        End Select
    End Sub

    Private Sub Fnc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                Call cmdClose_click()
            Case Keys.F4
                Call cmdSarch_Click()
            Case Keys.F12
                Call cmdSelect_Click()
            Case Keys.Pause
                ' Pause puts the window back at the screen origin at its minimum size.
                Me.Location = New Point(0, 0)
                Me.Size = New Size(Me.MinimumSize.Width, Me.MinimumSize.Height)
        End Select
    End Sub

    ''' <summary>
    ''' kb is the operator applied to cd, on top of the lower bound taken from the code box. Name
    ''' filters are joined in box order and stop at the first empty box, so text in box 4 is ignored
    ''' while box 3 is empty. Single quotes are doubled so the typed text stays inside the SQL
    ''' literal.
    ''' </summary>
    Private Sub ado_open_job(ByRef kb As String, ByRef cd As Long)
        Dim wcd As String
        Dim swcd As String
        Dim cd1 As Long
        cd1 = suu_set(xtxt1.Text)

        swcd = "(KG_NM)"

        ' tblmax is zero-padded, so a 12-row page gives "select TOP 012".
        wcd = "select TOP " + Format(tblmax, "000")
        wcd = wcd & " KG_CD,KG_NM from KG"

        wcd = wcd & " where (KG_CD>=" & Format(cd1, "0000000") & ")"
        wcd = wcd & " and (KG_CD" & kb & Format(cd, "0000000") & ")"

        If xtxt2.Text <> "" Then
            wcd = wcd & " and (" & swcd & " LIKE '%" & Replace(xtxt2.Text, "'", "''") & "%'"
            If xtxt3.Text <> "" Then
                wcd = wcd + " " & xnm3.Text + " " & swcd & " LIKE '%" & Replace(xtxt3.Text, "'", "''") & "%'"
                If xtxt4.Text <> "" Then
                    wcd = wcd + " " & xnm4.Text + " " & swcd & " LIKE '%" & Replace(xtxt4.Text, "'", "''") & "%'"
                    If xtxt5.Text <> "" Then
                        wcd = wcd + " " & xnm5.Text + " " & swcd & " LIKE '%" & Replace(xtxt5.Text, "'", "''") & "%'"
                        If xtxt6.Text <> "" Then
                            wcd = wcd + " " & xnm6.Text + " " & swcd & " LIKE '%" & Replace(xtxt6.Text, "'", "''") & "%'"
                        End If
                    End If
                End If
            End If
            wcd = wcd & ")"
        End If

        ' Backward queries sort descending so TOP keeps the codes just below the anchor rather
        ' than the lowest codes in the table.
        If kb = "<" Or kb = "<=" Then
            wcd = wcd & " ORDER BY KG_CD DESC"
        Else
            wcd = wcd & " ORDER BY KG_CD ASC"
        End If

        Call ado_open(datDT, wcd, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)


    End Sub

    Public Function win_job(ByRef xpos As Single, ByRef ypos As Single, ByRef xlen As Single, ByRef ylen As Single, ByRef cd As Long)
        If xpos <> 0 Or ypos <> 0 Then
            Me.Location = New Point(xpos, ypos)
        End If
        If xlen <> 0 Or ylen <> 0 Then
            Me.Size = New Size(xlen, ylen)
        End If

        rtncd = 0
        rtnkbn = 0
        datamax = 0
        ' Rows that fit in the list: a height of 205 gives Fix(192 / 16) = 12.
        tblmax = Fix((xlist.Height - 13) / 16)
        xnm1.Text = "工事№"
        xtxt1.Text = Format(cd, "0000000")

        xnm2.Text = "検索文字"
        xtxt2.ImeMode = ImeMode.On
        xtxt2.Text = ""
        xnm3.Text = "and"
        xtxt3.ImeMode = ImeMode.On
        xtxt3.Text = ""
        xnm4.Text = "and"
        xtxt4.ImeMode = ImeMode.On
        xtxt4.Text = ""
        xnm5.Text = "and"
        xtxt5.ImeMode = ImeMode.On
        xtxt5.Text = ""
        xnm6.Text = "and"
        xtxt6.ImeMode = ImeMode.On
        xtxt6.Text = ""

        Call ado_open_job(">=", cd)

        If ado_movefirst(datDT) = 0 Then Call win_next()

        ' ShowDialog blocks until cmdClose_click sets DialogResult. The lines after it read what
        ' the handlers stored during the dialog.
        Me.ShowDialog()

        cd = rtncd
        xpos = base_xpos
        ypos = base_ypos
        xlen = base_xlen
        ylen = base_ylen
        win_job = rtnkbn
        Me.Close()
        Me.Dispose()
    End Function

    Private Sub win_next()
        Dim i As Short
        Dim cd As Long

        i = 0
        ' The loop exits after tblmax rows without calling MoveNext. The list is cleared only when
        ' the first row arrives, so an empty result leaves the old rows in place.
        Do Until datDT.EOF
            cd = ado_set(datDT, "KG_CD")
            If i = 0 Then
                xlist.Items.Clear()
            End If
            xlist.Items.Add(Format(cd, "0000000"))
            ' Rows with an even index are shaded, which alternates the row colour.
            If i Mod 2 = 0 Then
                xlist.Items(i).BackColor = System.Drawing.Color.Snow
            End If
            xlist.Items(i).SubItems.Add(ado_set(datDT, "KG_NM"))

            ' On a one-row page both anchors hold that row's code.
            If i = 0 Then
                datacd(0) = cd
            Else
                datacd(1) = cd
            End If

            i = i + 1
            If i = tblmax Then Exit Do
            datDT.MoveNext()
        Loop

        If i > 0 Then
            datamax = i
            xlist.Focus()

            xlist.Items.Item(0).Focused = True
            xlist.Items.Item(0).Selected = True
        End If
        ' The recordset is closed after every page, so each paging step opens a new query.
        Call ado_close(datDT)
    End Sub

    ''' <summary>
    ''' Runs after ado_movelast on the descending query, when the cursor is on the lowest code it
    ''' returned. Example: the page starts at 100, tblmax is 3 and codes 97 to 99 exist, so the
    ''' query returns 99, 98, 97 and the cursor ends on 97. Reopening with "&gt;= 97" then lists 97,
    ''' 98, 99 in ascending order.
    ''' </summary>
    Private Sub win_back()
        Dim i As Short
        Dim cd As Long

        i = 0
        cd = ado_set(datDT, "KG_CD")

        Call ado_close(datDT)
        Call ado_open_job(">=", cd)

        If ado_movefirst(datDT) = 0 Then
            Call win_next()
        Else
            Call ado_close(datDT)
        End If
    End Sub

    Private Sub list_titol()
        xlist.Columns.Add("コード", 100, HorizontalAlignment.Right)
        xlist.Columns.Add("工事名", xlist.Width - 120, HorizontalAlignment.Left)
    End Sub


    Private Sub frm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call list_titol()
        Me.Text = "工事検索"
    End Sub

    Private Sub frmWin_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        xtxt2.Focus()
    End Sub

    Private Sub frm_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Call cmdClose_click()
    End Sub

    ''' <summary>
    ''' An anchor of 0 adds no bound of its own, so only the code box and the name filters limit the
    ''' rows.
    ''' </summary>
    Private Sub cmdSarch_Click()
        Call ado_open_job(">=", 0)
        If ado_movefirst(datDT) = 0 Then
            Call win_next()
        Else
            ' Nothing matches: the previous list is not left to be chosen from.
            xlist.Items.Clear()
            Call ado_close(datDT)
        End If
    End Sub

    Private Sub cmdSelect_Click()
        If xlist.SelectedItems.Count > 0 Then
            ' SubItems(0) is the text of the code column.
            rtncd = suu_set(xlist.SelectedItems(0).SubItems(0).Text)
            rtnkbn = 1
            Call cmdClose_click()
        End If
    End Sub

    Private Sub xtxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles xtxt2.KeyDown, xtxt3.KeyDown, xtxt4.KeyDown, xtxt5.KeyDown, xtxt6.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                Call cmdSarch_Click()
        End Select
    End Sub


    Private Sub cmdClose_click()
        base_xpos = Me.Left
        base_ypos = Me.Top
        base_xlen = Me.Width
        base_ylen = Me.Height
        ' The geometry is stored before hiding, because hiding ends ShowDialog and win_job returns
        ' these values. FormClosing also comes here, so closing the window records them too.
        ' The dialog ends through its result: under Mono, hiding it leaves the calling window disabled.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub xCmdBtn1_Click()
        ' With no page loaded there is no anchor to page back from.
        If datamax <> 0 Then
            Call ado_open_job("<", datacd(0))
            If ado_movelast(datDT) = 0 Then Call win_back() Else Call ado_close(datDT)
        End If
        xlist.Focus()
    End Sub

    Private Sub xCmdBtn2_Click()
        ' A short page means the query ran out of rows. With tblmax 12 and 7 rows shown, the
        ' next-page step does nothing.
        If datamax = tblmax Then
            Call ado_open_job(">", datacd(1))
            If ado_movefirst(datDT) = 0 Then Call win_next()
        End If
        xlist.Focus()
    End Sub

    Private Sub frmWin_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Dim i As Short

        ' When the row count changes, the page is reloaded from its first code so it fills the new
        ' height.
        i = Fix((xlist.Height - 13) / 16)
        If i <> tblmax Then
            tblmax = i
            If datamax <> 0 Then
                Call ado_open_job(">=", datacd(0))
                If ado_movefirst(datDT) = 0 Then Call win_next()
            End If
        End If

    End Sub

    Private Sub xlist_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles xlist.DoubleClick
        Call cmdSelect_Click()
    End Sub

    Private Sub xlist_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles xlist.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                Call cmdSelect_Click()
            Case Keys.Left
                Call xCmdBtn1_Click()
            Case Keys.Right
                Call xCmdBtn2_Click()
        End Select
    End Sub

    Private Sub xnm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles xnm2.Click, xnm3.Click, xnm4.Click, xnm5.Click, xnm6.Click
        ' The label text is inserted into the SQL as the connective. xnm2 holds neither "and" nor
        ' "or", so clicking it changes nothing.
        Select Case CType(sender, Label).Text
            Case "and"
                CType(sender, Label).Text = "or"
            Case "or"
                CType(sender, Label).Text = "and"
        End Select

    End Sub


End Class
