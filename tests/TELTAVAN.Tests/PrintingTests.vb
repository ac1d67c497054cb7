''' <summary>
''' Exercises the invoice print window frmSkPrt opened from the main window's menu, reading what it
''' writes to standard output as pages of name=value lines. Print is the shared path. It sets the
''' month to April 2024, clears every copy box and lets the test choose. It then presses F12 or the
''' blank-form item with Console.Out redirected, and splits the capture at form feeds. Field picks
''' one value from a page, and AddJob seeds RF rows whose stored totals follow from the row amount.
''' Two tests instead drive the printer choice and its storage in KRPRT.
''' </summary>
Public Class PrintingTests

    ' Opens 請求書 from the menu, lets setup prepare it (printer output unless it chooses
    ' another), runs F12 and gives back what went to standard output, split into pages.
    Private Shared Function Print(ByVal setup As Action(Of frmSkPrt), Optional ByVal messages As List(Of String) = Nothing, Optional ByVal blankForm As Boolean = False) As List(Of String)
        Dim main As New frmRfInp
        main.Show()
        Dim output As New IO.StringWriter
        Answer(Sub(f)
                   Dim w = CType(f, frmSkPrt)
                   ' April 2024 matches the RF_SIME 202404 that AddJob writes.
                   w.xsime.Value = #4/1/2024#
                   ' All five boxes start cleared, so each test prints only the copies it checks.
                   For Each box In {w.xkb1, w.xkb2, w.xkb3, w.xkb4, w.xkb5}
                       box.Checked = False
                   Next
                   w.xjob.SelectedIndex = 1
                   setup(w)
                   Focus(w.xjob)
                   ' The previous writer is kept and put back right after the print, so later
                   ' output goes to the console again.
                   Dim stdout = Console.Out
                   Console.SetOut(output)
                   If messages IsNot Nothing Then Answer(Read(messages))
                   If blankForm Then w.白紙印刷ToolStripMenuItem.PerformClick() Else Press(w.xjob, Keys.F12)
                   Console.SetOut(stdout)
                   ' Setting DialogResult closes the window when it is shown modally, which lets
                   ' the menu click finish.
                   w.DialogResult = DialogResult.Cancel
               End Sub)
        main.請求書PToolStripMenuItem.PerformClick()
        ' Pieces before the first form feed or between two adjacent ones are empty and dropped, so
        ' the count is the number of pages; no output gives an empty list.
        Return output.ToString().Split(vbFormFeed(0)).Where(Function(p) p <> "").ToList()
    End Function

    ''' <summary>
    ''' Returns what follows name= on the first line starting with it, or Nothing when no line does,
    ''' which the tests read as an empty slot; the = stops RF_GAK(2) from matching a line for
    ''' RF_GAK(28).
    ''' </summary>
    Private Shared Function Field(ByVal page As String, ByVal name As String) As String
        Dim line = page.Split(vbLf(0)).FirstOrDefault(Function(l) l.StartsWith(name & "="))
        Return If(line Is Nothing, Nothing, line.Substring(name.Length + 1))
    End Function

    ''' <summary>
    ''' Each row has quantity 1 and RF_GAK equal to amount. GSUU1 is amount × rows, GSUU2 a tenth of
    ''' it and GSUU3 eleven tenths, with integer division after the products. AddJob(1, 30, 100)
    ''' stores 3000, 300 and 3300 on every row.
    ''' </summary>
    Private Shared Sub AddJob(ByVal code As Integer, ByVal rows As Integer, ByVal amount As Integer)
        For seq = 1 To rows
            Db.Exec("insert into RF (RF_SIME, RF_KG_CD, RF_SEQ, RF_KG_NM, RF_YMD, RF_SUU, RF_TAN, RF_GAK, RF_GSUU1, RF_GSUU2, RF_GSUU3) values (202404, " &
                    code & ", " & seq & ", 'job" & code & "', '2024/4/1', 1, " & amount & ", " & amount & ", " & amount * rows & ", " & amount * rows \ 10 & ", " & amount * rows * 11 \ 10 & ")")
        Next
    End Sub

    ' 13 jobs give two invoice pages of 12 rows and 1; the column totals stand in row 13 of the last.
    <Fact>
    Public Sub InvoicePagesHoldTwelveJobsWithTotalsOnTheLast()
        OnUi(Sub()
            Db.Fresh()
            For code = 1 To 13
                AddJob(code, 1, 1000)
            Next
            Dim pages = Print(Sub(w) w.xkb1.Checked = True)
            Assert.Equal(2, pages.Count)
            ' Page 1 ends at row 12 with job 0000012 and has neither a row 13 nor a totals row.
            Assert.Equal({"0000012", Nothing, Nothing}, {Field(pages(0), "RF_KG_CD(12)"), Field(pages(0), "RF_KG_CD(13)"), Field(pages(0), "RF_GSUU1(13)")})
            ' Page 2 holds job 13 alone plus the totals of 13 jobs of 1,000: 13000, 1300 and
            ' 14300.
            Assert.Equal({"0000013", Nothing, "13000", "1300", "14300"},
                         {Field(pages(1), "RF_KG_CD(1)"), Field(pages(1), "RF_KG_CD(2)"), Field(pages(1), "RF_GSUU1(13)"), Field(pages(1), "RF_GSUU2(13)"), Field(pages(1), "RF_GSUU3(13)")})
            Assert.Equal({"提出用", "2page"}, {Field(pages(1), "PTYPE"), Field(pages(1), "PPAGE")})
             End Sub)
    End Sub

    ' Statement pages start anew for each job and after 28 rows; the job's totals stand in rows
    ' 29 and 30 of its last page.
    <Fact>
    Public Sub StatementPagesBreakPerJobAndAfterTwentyEightRows()
        OnUi(Sub()
            Db.Fresh()
            ' Job 1's 30 rows need two pages of 28 and 2, and job 2 starts the third page.
            AddJob(1, 30, 100)
            AddJob(2, 2, 500)
            Dim pages = Print(Sub(w) w.xkb3.Checked = True)
            Assert.Equal(3, pages.Count)
            Assert.Equal({"0000001", "100", Nothing, Nothing}, {Field(pages(0), "RF_KG_CD"), Field(pages(0), "RF_GAK(28)"), Field(pages(0), "RF_GAK(29)"), Field(pages(0), "RF_GAK(30)")})
            ' RF_GAK(29) and (30) carry job 1's GSUU2 and GSUU3, 300 and 3300, only on its last
            ' page.
            Assert.Equal({"0000001", "100", Nothing, "300", "3300"}, {Field(pages(1), "RF_KG_CD"), Field(pages(1), "RF_GAK(2)"), Field(pages(1), "RF_GAK(3)"), Field(pages(1), "RF_GAK(29)"), Field(pages(1), "RF_GAK(30)")})
            ' Job 2 has two rows of 500, so its 1000 gives 100 and 1100.
            Assert.Equal({"0000002", "500", "100", "1100"}, {Field(pages(2), "RF_KG_CD"), Field(pages(2), "RF_GAK(2)"), Field(pages(2), "RF_GAK(29)"), Field(pages(2), "RF_GAK(30)")})
             End Sub)
    End Sub

    ' Each checked box gives its copy: the two invoice copies on form 1, the statements on 2 to 4.
    <Fact>
    Public Sub CopiesFollowTheCheckBoxes()
        OnUi(Sub()
            Db.Fresh()
            AddJob(1, 1, 100)
            Dim pages = Print(Sub(w)
                                  w.xkb2.Checked = True
                                  w.xkb4.Checked = True
                                  w.xkb5.Checked = True
                              End Sub)
            ' The first line of a page reads like #PAGE 2 FORM 1, so its third and fourth words
            ' name the form.
            Assert.Equal({"FORM 1 取引先控", "FORM 3 作業所等控", "FORM 4 経理伝票用"},
                         pages.Select(Function(p) p.Split(vbLf(0))(0).Split(" "c)(2) & " " & p.Split(vbLf(0))(0).Split(" "c)(3) & " " & Field(p, "PTYPE")))
             End Sub)
    End Sub

    ''' <summary>
    ''' With no April rows, F12 prints nothing and shows exactly the one message checked.
    ''' </summary>
    <Fact>
    Public Sub MonthWithoutDataSaysSo()
        OnUi(Sub()
            Db.Fresh()
            Dim messages As New List(Of String)
            Dim pages = Print(Sub(w) w.xkb1.Checked = True, messages)
            Assert.Equal({"対象データがありません"}, messages)
            Assert.Empty(pages)
             End Sub)
    End Sub

    ' Screen output: frmJiveView shows page 1 of the document through DocumentViewerControl, whose
    ' Change fires when the viewer moves a page; F12 prints the pages, F1 closes. With no stored
    ' geometry the first preview keeps the designer's size, and closing stores it in KRFRM.
    <Fact>
    Public Sub PreviewShowsTheDocumentThroughTheViewer()
        OnUi(Sub()
            Db.Fresh()
            For code = 1 To 13
                AddJob(code, 1, 1000)
            Next
            Dim seen As New List(Of String)
            Dim bounds As String = Nothing
            Dim printed = Print(Sub(w)
                                    ' Index 0 sends the output to the screen, which here brings up
                                    ' frmJiveView.
                                    w.xjob.SelectedIndex = 0
                                    w.xkb1.Checked = True
                                    Answer(Sub(v)
                                               Dim view = CType(v, frmJiveView).JiveViewCtrl1
                                               seen.Add(v.Size.ToString())
                                               ' The bounds are read while the viewer is open and
                                               ' not moved, so they are what closing must store.
                                               bounds = v.Left & "|" & v.Top & "|" & v.Width & "|" & v.Height
                                               Dim changes As Integer = 0
                                               AddHandler view.Change, Sub(sender, e) changes += 1
                                               seen.Add(view.PageCount & " " & view.Page)
                                               ' NextPage is called on the viewer's inner control;
                                               ' the expected 1 2 shows one Change and Page moving
                                               ' to 2.
                                               CType(view.Controls(0), Jvrvw82Lib.IJvrvw82Ctrl).NextPage()
                                               seen.Add(changes & " " & view.Page & " " & view.Controls(0).Controls(0).Text.Split(ChrW(13))(0))
                                               ' F12 writes both pages to standard output, the two
                                               ' that Print returns.
                                               Press(v, Keys.F12)
                                               Press(v, Keys.F1)
                                           End Sub)
                                End Sub)
            Dim designer As New frmJiveView
            ' The first size is compared with a new frmJiveView, the designer's size, because
            ' KRFRM starts empty.
            Assert.Equal({designer.Size.ToString(), "2 1", "1 2 #PAGE 2 FORM 1"}, seen)
            Assert.Equal(2, printed.Count)
            ' The KRFRM row keyed frmSkPrt:frmJivPre holds left, top, width and height in the same
            ' order as bounds.
            Assert.Equal({bounds}, Db.Rows("select XPOS, YPOS, XLEN, YLEN from KRFRM where CD = 'frmSkPrt:frmJivPre'"))
             End Sub)
    End Sub

    ' The printer choice comes back from frmPrtSelect and shows in the menu; it, the range and the
    ' boxes are kept in KRPRT for the next opening. F4 fills the range from the job search.
    <Fact>
    Public Sub SettingsAreChosenAndKeptForTheNextOpening()
        OnUi(Sub()
            Db.Fresh()
            Db.Exec("insert into KG (KG_CD, KG_NM) values (5, 'job5')")
            ' Setting the My.Forms default instance of frmSkPrt to Nothing discards any window
            ' held there, so the second opening's values are not left over from the first window
            ' object.
            TELTAVAN.My.MyProject.Forms.frmSkPrt = Nothing
            Dim main As New frmRfInp
            main.Show()
            Dim seen As New List(Of String)
            Answer(Sub(f)
                       Dim w = CType(f, frmSkPrt)
                       Focus(w.xcd1)
                       Answer(Sub(k)
                                  CType(Find(k, "xlist"), ListView).Items(0).Selected = True
                                  Press(Find(k, "xlist"), Keys.Enter)
                              End Sub)
                       ' F4 on xcd1 fills it from the search list's first item, job 5, shown as
                       ' 0000005.
                       Press(w.xcd1, Keys.F4)
                       Answer(Sub(p)
                                  Dim s = CType(p, frmPrtSelect)
                                  s.xprt.Text = "PRN1"
                                  s.xxpos.Text = "50"
                                  s.xypos.Text = "20"
                                  s.xscale.Text = "90"
                                  ' After F12 accepts, the menu text shows the printer, with both
                                  ' offsets padded to five digits and the scale to three.
                                  Press(s.xscale, Keys.F12)
                              End Sub)
                       w.mnuPrinterSelect.PerformClick()
                       seen.Add(w.mnuPrinterSelect.Text)
                       ' These edits and the cleared box are made without printing, yet the second
                       ' opening must still show them.
                       w.xcd2.Text = "0000009"
                       w.xkb2.Checked = False
                       w.DialogResult = DialogResult.Cancel
                   End Sub)
            main.請求書PToolStripMenuItem.PerformClick()
            TELTAVAN.My.MyProject.Forms.frmSkPrt = Nothing
            Answer(Sub(f)
                       Dim w = CType(f, frmSkPrt)
                       seen.Add(w.mnuPrinterSelect.Text)
                       seen.Add(w.xcd1.Text & "-" & w.xcd2.Text & " " & w.xkb1.Checked & w.xkb2.Checked)
                       w.DialogResult = DialogResult.Cancel
                   End Sub)
            main.請求書PToolStripMenuItem.PerformClick()
            Dim menu As String = "プリンタ選択(PRN1) XPOS=00050 YPOS=00020 SCALE=090"
            Assert.Equal({menu, menu, "0000005-0000009 TrueFalse"}, seen)
             End Sub)
    End Sub
    ' Edits in frmPrtSelect closed with F1 do not reach the caller's values.
    <Fact>
    Public Sub CancelledPrinterSelectionKeepsTheValues()
        OnUi(Sub()
            Dim name As String = "PRN0", x As Integer = 1, y As Integer = 2, scale As Integer = 100
            Answer(Sub(p)
                       Dim s = CType(p, frmPrtSelect)
                       s.xprt.Text = "PRN1"
                       s.xxpos.Text = "50"
                       Press(s.xxpos, Keys.F1)
                   End Sub)
            ' After F1, prt_job returns 0 and leaves its four ByRef arguments as they were,
            ' although the window's boxes were edited.
            Assert.Equal(0, New frmPrtSelect().prt_job(name, x, y, scale))
            Assert.Equal("PRN0 1 2 100", name & " " & x & " " & y & " " & scale)
             End Sub)
    End Sub
    ' The blank form for hand entry prints one sheet per checked copy, with empty date fields.
    <Fact>
    Public Sub BlankFormPrintsOneSheetPerCopy()
        OnUi(Sub()
            Db.Fresh()
            Dim pages = Print(Sub(w)
                                  w.xkb1.Checked = True
                                  w.xkb3.Checked = True
                              End Sub, blankForm:=True)
            ' One page per checked box; PSIME keeps the 年 and 月締 labels with spaces where the year
            ' and month go.
            Assert.Equal({"提出用     年   月締", "取引先控     年   月締"}, pages.Select(Function(p) Field(p, "PTYPE") & " " & Field(p, "PSIME")))
             End Sub)
    End Sub
End Class
