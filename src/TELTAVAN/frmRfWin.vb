' Runs a modal lookup window over RF rows with RF_SEQ 1, paged by the key pair of closing month
' and work code; win_job fills the first page, shows the dialog and returns the chosen key.
' ado_open_job builds each query into the shared recordset datDT, and win_next copies up to tblmax
' rows into the list and closes it. The keys of the page's first and last rows saved there drive
' the previous and next page steps and the refill on resize. Choosing a row or closing stores
' results and window bounds in fields that win_job hands back after ShowDialog returns.
Option Strict Off
Option Explicit On
Public Class frmRfWin
    Inherits TELTAVAN.frmBaseWin

    ''' <summary>
    ''' Results for win_job: rtnkbn becomes 1 only when cmdSelect_Click takes a row, else stays 0;
    ''' rtnsime and rtnkgcd hold the chosen month and code.
    ''' </summary>
    Dim rtnkbn As Short
    Dim rtnsime, rtnkgcd As Long

    ''' <summary>
    ''' Rows per page, derived from the list height; used both as the query's TOP count and as the
    ''' fill limit in win_next.
    ''' </summary>
    Dim tblmax As Short

    ''' <summary>
    ''' Keys of the displayed page: index 0 holds the first row and index 1 the last row, both
    ''' written by win_next.
    ''' </summary>
    Dim datasime(2) As Long
    Dim datakgcd(2) As Long
    ''' <summary>
    ''' Number of rows on the current page; 0 until a page has been filled, which blocks backward
    ''' paging and the resize refill.
    ''' </summary>
    Dim datamax As Short
    ''' <summary>
    ''' Recordset shared between ado_open_job, which opens it, and the routine that reads it, which
    ''' closes it.
    ''' </summary>
    Dim datDT As ADODB.Recordset

    ''' <summary>
    ''' Window bounds captured by cmdClose_click and returned through win_job's ByRef arguments.
    ''' </summary>
    Dim base_xlen, base_xpos, base_ypos, base_ylen As Single

    '---------------------------------------------------------------------------------------
    ' プロシージャ : Fnc_Click
    '---------------------------------------------------------------------------------------
    Private Sub Fnc_Click(eventSender As Object, eventArgs As System.EventArgs) Handles xb1.Click, xb2.Click, xb3.Click
        ' Routes the three function buttons to the same actions as F1, F4 and F12 in Fnc_KeyDown.
        Select Case eventSender.name
            Case "xb1"
                Call cmdClose_click()
            Case "xb2"
                Call cmdSarch_Click()
            Case "xb3"
                Call cmdSelect_Click()

        End Select
    End Sub


    '---------------------------------------------------------------------------------------
    ' プロシージャ : Fnc_KeyDown
    '---------------------------------------------------------------------------------------
    Private Sub Fnc_KeyDown(eventSender As Object, eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case eventArgs.KeyCode

            Case System.Windows.Forms.Keys.F1
                Call cmdClose_click()
            Case System.Windows.Forms.Keys.F4
                Call cmdSarch_Click()
            Case System.Windows.Forms.Keys.F12
                Call cmdSelect_Click()

            ' Pause resets placement to the screen origin and minimum size; a size change also
            ' runs frmWin_Resize, which recomputes the page size.
            Case System.Windows.Forms.Keys.Pause

                Me.Location = New System.Drawing.Point(0, 0)
                Me.Size = New System.Drawing.Size(MinimumSize.Width, MinimumSize.Height)

        End Select
    End Sub

    '---------------------------------------------------------------------------------------
    ' プロシージャ : ado_open_job
    '---------------------------------------------------------------------------------------
    Private Sub ado_open_job(ByRef kb As String, ByRef sime As Long, ByRef kgcd As Long)

        Dim kigou1, kigou2 As String

        Dim ksime As Long

        Dim adoCT As String

        ' The month typed in the first box sets a floor on RF_SIME that applies to every page,
        ' independent of the paging key.
        ksime = suu_set(xtxt1.Text)

        ' Splits the comparison so (RF_SIME, RF_KG_CD) is compared as one key: for ">=" from month
        ' 202403 and code 1234567, rows pass if the month is later, or the same month with code
        ' 1234567 or higher. For "<" and ">" both signs stay strict, so the starting row itself is
        ' excluded.
        Select Case kb
            Case ">="
                kigou1 = ">"
                kigou2 = kb
            Case "<="
                kigou1 = "<"
                kigou2 = kb
            Case Else
                kigou1 = kb
                kigou2 = kb
        End Select

        adoCT = "select TOP " & Format(tblmax, "000")
        adoCT = adoCT & " RF_SIME,RF_KG_CD,RF_SEQ,RF_KG_NM,RF_GSUU1,RF_GSUU2,RF_GSUU3 from RF"
        adoCT = adoCT & " where RF_SEQ=1 and RF_SIME>=" & Format(ksime, "000000")

        adoCT = adoCT & " and (RF_SIME" & kigou1 & Format(sime, "000000") & " or (RF_SIME=" & Format(sime, "000000") & " and RF_KG_CD" & kigou2 & Format(kgcd, "0000000") & "))"

        ' The name filter is a substring match; single quotes are doubled so the text stays inside
        ' the SQL literal.
        If xtxt2.Text <> "" Then
            adoCT = adoCT & " and (RF_KG_NM LIKE '%" & Replace(xtxt2.Text, "'", "''") & "%')"
        End If

        ' Backward queries sort descending so TOP takes the rows nearest the starting key rather
        ' than the oldest ones.
        If kb = "<" Or kb = "<=" Then
            adoCT = adoCT & " ORDER BY RF_SIME DESC,RF_KG_CD DESC"
        Else
            adoCT = adoCT & " ORDER BY RF_SIME ASC,RF_KG_CD ASC"
        End If

        Call ado_open(datDT, adoCT, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

    End Sub

    '---------------------------------------------------------------------------------------
    ' プロシージャ : win_job
    '---------------------------------------------------------------------------------------
    Public Function win_job(ByRef xpos As Single, ByRef ypos As Single, ByRef xlen As Single, ByRef ylen As Single, ByRef sime As Long, ByRef kgcd As Long) As Object

        ' A zero pair keeps the form's designed position; a zero pair below likewise keeps its
        ' designed size.
        If xpos <> 0 Or ypos <> 0 Then
            Me.Location = New System.Drawing.Point(xpos, ypos)
        End If

        If xlen <> 0 Or ylen <> 0 Then
            Me.Size = New System.Drawing.Size(xlen, ylen)
        End If


        ' Results are reset on each call, so a cancelled dialog hands back 0 for the month and
        ' code.
        rtnsime = 0
        rtnkgcd = 0
        rtnkbn = 0

        datamax = 0

        ' Page size is the list height less 13, divided by 16 and truncated; a height of 333 gives
        ' 20 rows.
        tblmax = Fix((xlist.Height - 13) / 16)

        xnm1.Text = "締切年月"
        ' The starting month also becomes the floor for every later query, since ado_open_job
        ' reads it back from this box.
        xtxt1.Text = Format(sime, "000000")

        xnm2.Text = "検索文字"
        xtxt2.ImeMode = System.Windows.Forms.ImeMode.On

        xnm3.Visible = False
        xtxt3.Visible = False
        xnm4.Visible = False
        xtxt4.Visible = False
        xnm5.Visible = False
        xtxt5.Visible = False
        xnm6.Visible = False
        xtxt6.Visible = False

        ' The first page starts at the caller's key, inclusive.
        Call ado_open_job(">=", sime, kgcd)

        If ado_movefirst(datDT) = 0 Then
            Call win_next()
        End If

        ' Blocks until cmdClose_click sets DialogResult, whether by choosing a row, pressing close
        ' or using the window's close button.
        Me.ShowDialog()

        ' ByRef write-back: the chosen key (or zeros), then the bounds the window had when it
        ' closed.
        sime = rtnsime
        kgcd = rtnkgcd

        xpos = base_xpos
        ypos = base_ypos
        xlen = base_xlen
        ylen = base_ylen

        win_job = rtnkbn

        Me.Close()

    End Function

    '---------------------------------------------------------------------------------------
    ' プロシージャ : win_next
    '---------------------------------------------------------------------------------------
    Private Sub win_next()
        Dim i As Short
        Dim csime As Long
        Dim ccd As Long

        i = 0

        Do While Not (datDT.EOF)

            csime = ado_set(datDT, "RF_SIME")
            ccd = ado_set(datDT, "RF_KG_CD")

            ' The list is cleared only once a row is in hand, so an empty result leaves the
            ' previous page showing.
            If i = 0 Then
                xlist.Items.Clear()
            End If

            ' Month 202403 is shown as 2024年03月; cmdSelect_Click parses this text back into a
            ' number.
            xlist.Items.Add(Format(csime, "0000年00月"))
            ' Even rows get a light background to stripe the list.
            If i Mod 2 = 0 Then
                xlist.Items(i).BackColor = System.Drawing.Color.Snow
            End If

            xlist.Items(i).SubItems.Add(Format(ccd, "0000000"))
            xlist.Items(i).SubItems.Add(ado_set(datDT, "RF_KG_NM"))
            xlist.Items(i).SubItems.Add(Format(ado_set(datDT, "RF_GSUU1"), "#,##0"))
            xlist.Items(i).SubItems.Add(Format(ado_set(datDT, "RF_GSUU2"), "#,##0"))
            xlist.Items(i).SubItems.Add(Format(ado_set(datDT, "RF_GSUU3"), "#,##0"))

            ' Index 0 keeps the first row's key; index 1 is overwritten on each later row and ends
            ' with the last row's key, which the next-page step starts after.
            Select Case i
                Case 0
                    datasime(0) = csime
                    datakgcd(0) = ccd
                Case Else
                    datasime(1) = csime
                    datakgcd(1) = ccd

            End Select


            i = i + 1
            ' The check comes before MoveNext, so the recordset is not advanced past the last
            ' displayed row.
            If i = tblmax Then
                Exit Do
            End If

            datDT.MoveNext()
        Loop

        ' Focuses and selects the first row so Enter and the arrow keys act on the list at once.
        If i > 0 Then
            datamax = i
            xlist.Focus()
            xlist.Items(0).Focused = True
            xlist.Items(0).Selected = True
        End If

        ' datDT is closed here, so every later read needs a fresh ado_open_job first.
        Call ado_close(datDT)

    End Sub

    '---------------------------------------------------------------------------------------
    ' プロシージャ : win_back
    '---------------------------------------------------------------------------------------
    Private Sub win_back()
        Dim i As Short
        Dim csime As Long
        Dim ccd As Long

        i = 0

        ' The caller has run a descending "<" query and moved to its last row, the earliest of up
        ' to tblmax rows before the page. With tblmax 3 and keys A to F, page D E F: the query
        ' gives C B A, this reads A, and the ">=" query below refills A B C. If only B and C
        ' precede D, it reads B and shows B C D, so the page stays full.
        csime = ado_set(datDT, "RF_SIME")
        ccd = ado_set(datDT, "RF_KG_CD")

        Call ado_close(datDT)

        Call ado_open_job(">=", csime, ccd)

        If ado_movefirst(datDT) = 0 Then
            Call win_next()
        Else
            Call ado_close(datDT)
        End If


    End Sub

    '---------------------------------------------------------------------------------------
    ' プロシージャ : list_titol
    '---------------------------------------------------------------------------------------
    Private Sub list_titol()

        Dim buff As Integer

        ' The name column gets the width left after five 100-pixel columns and 20 more: a list 900
        ' wide gives it 380.
        buff = xlist.Width - 520

        With xlist

            .Columns.Clear()


            .Columns.Add("締切年月", 100, System.Windows.Forms.HorizontalAlignment.Left)
            .Columns.Add("工事№", 100, System.Windows.Forms.HorizontalAlignment.Left)
            .Columns.Add("工事名", buff, System.Windows.Forms.HorizontalAlignment.Left)
            .Columns.Add("税抜計", 100, System.Windows.Forms.HorizontalAlignment.Right)
            .Columns.Add("消費税", 100, System.Windows.Forms.HorizontalAlignment.Right)
            .Columns.Add("請求合計", 100, System.Windows.Forms.HorizontalAlignment.Right)

        End With

    End Sub

    '---------------------------------------------------------------------------------------
    ' プロシージャ : frmWin_Load
    '---------------------------------------------------------------------------------------
    Private Sub frmWin_Load(eventSender As Object, eventArgs As System.EventArgs) Handles MyBase.Load

        Call list_titol()

        Me.Text = "請求明細検索"


    End Sub

    Private Sub frmWin_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        xtxt2.Focus()
    End Sub

    '---------------------------------------------------------------------------------------
    ' プロシージャ : frmWin_FormClosing
    '---------------------------------------------------------------------------------------
    Private Sub frmWin_FormClosing(eventSender As Object, eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The window's own close button also records the bounds and ends the dialog.
        Call cmdClose_click()
    End Sub

    '---------------------------------------------------------------------------------------
    ' プロシージャ : cmdSarch_Click
    '---------------------------------------------------------------------------------------
    Private Sub cmdSarch_Click()

        ' Keys 0,0 restart from the lowest key, so only the month floor and the name filter limit
        ' the rows.
        Call ado_open_job(">=", 0, 0)

        If ado_movefirst(datDT) = 0 Then
            Call win_next()
        Else
            ' Nothing matches: the previous list is not left to be chosen from.
            xlist.Items.Clear()
            Call ado_close(datDT)
        End If

    End Sub
    '---------------------------------------------------------------------------------------
    ' プロシージャ : cmdSelect_Click
    '---------------------------------------------------------------------------------------
    Private Sub cmdSelect_Click()

        If xlist.SelectedItems.Count > 0 Then
            ' Rebuilds the month from the list text: 2024年03月 yields 2024 and 03, giving 202403.
            rtnsime = suu_set(Mid(xlist.SelectedItems(0).SubItems(0).Text, 1, 4) & Mid(xlist.SelectedItems(0).SubItems(0).Text, 6, 2))


            rtnkgcd = suu_set(xlist.SelectedItems(0).SubItems(1).Text)
            ' Marks a choice before closing, so win_job returns 1.
            rtnkbn = 1
            Call cmdClose_click()
        End If

    End Sub

    '---------------------------------------------------------------------------------------
    ' プロシージャ : xtxt_KeyDown
    '---------------------------------------------------------------------------------------
    Private Sub xtxt_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles xtxt2.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                Call cmdSarch_Click()
        End Select
    End Sub

    '---------------------------------------------------------------------------------------
    ' プロシージャ : cmdClose_click
    '---------------------------------------------------------------------------------------
    Private Sub cmdClose_click()
        ' Bounds are stored before the dialog ends so win_job can pass them back to the caller.
        base_xpos = Me.Left
        base_ypos = Me.Top
        base_xlen = Me.Width
        base_ylen = Me.Height

        ' The dialog ends through its result: under Mono, hiding it leaves the calling window disabled.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    '---------------------------------------------------------------------------------------
    ' プロシージャ : xcmdbtn1_Click
    '---------------------------------------------------------------------------------------
    Private Sub xCmdBtn1_Click()
        ' With no page shown there is no saved first key to page back from.
        If datamax <> 0 Then
            ' Fetches up to tblmax rows before the first displayed key, newest first; win_back
            ' then restarts from the last of them.
            Call ado_open_job("<", datasime(0), datakgcd(0))
            If ado_movelast(datDT) = 0 Then
                Call win_back()
            Else
                Call ado_close(datDT)
            End If
        End If

        xlist.Focus()
    End Sub

    '---------------------------------------------------------------------------------------
    ' プロシージャ : xcmdbtn2_Click
    '---------------------------------------------------------------------------------------
    Private Sub xCmdBtn2_Click()
        ' Only a full page can have rows after it; a shorter page reached the end of the data.
        If datamax = tblmax Then
            ' Strict ">" on both parts starts right after the last displayed row, so no row
            ' repeats.
            Call ado_open_job(">", datasime(1), datakgcd(1))
            If ado_movefirst(datDT) = 0 Then
                Call win_next()
            End If
        End If

        xlist.Focus()
    End Sub

    '---------------------------------------------------------------------------------------
    ' プロシージャ : frmWin_Resize
    '---------------------------------------------------------------------------------------
    Private Sub frmWin_Resize(eventSender As Object, eventArgs As System.EventArgs) Handles MyBase.Resize
        Dim tblind As Short

        tblind = Fix((xlist.Height - 13) / 16)

        ' Columns are rebuilt on each resize so the name column follows the new list width.
        Call list_titol()

        ' When the row count changes, the page is requeried from its first key so it fills to the
        ' new size.
        If tblind <> tblmax Then
            tblmax = tblind
            If datamax <> 0 Then
                Call ado_open_job(">=", datasime(0), datakgcd(0))
                If ado_movefirst(datDT) = 0 Then
                    Call win_next()
                End If

            End If

        End If

    End Sub

    '---------------------------------------------------------------------------------------
    ' プロシージャ : xlist_DoubleClick
    '---------------------------------------------------------------------------------------
    Private Sub xlist_DoubleClick(sender As Object, e As System.EventArgs) Handles xlist.DoubleClick
        ' Double-click chooses the row just as Enter or F12 does.
        Call cmdSelect_Click()

    End Sub

    '---------------------------------------------------------------------------------------
    ' プロシージャ : xlist_KeyDown
    '---------------------------------------------------------------------------------------
    Private Sub xlist_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles xlist.KeyDown

        ' Enter chooses; Left and Right page backward and forward while the list has focus.
        Select Case e.KeyCode
            Case Keys.Enter
                Call cmdSelect_Click()
            Case Keys.Left
                Call xCmdBtn1_Click()

            Case Keys.Right
                Call xCmdBtn2_Click()
        End Select

    End Sub

End Class
