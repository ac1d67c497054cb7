''' <summary>
''' Drives the invoice entry window frmRfInp through its own controls, keys and menu items, then
''' checks the grid, the totals boxes, the window title, the stored user setting and the RF and KG
''' tables. Three private helpers serve the tests. OpenJob types a code and presses Enter, the step
''' that loads or starts a job. Grid flattens the visible rows into pipe-joined strings, and Totals
''' reads the six result boxes in a fixed order. Tests that read or write month rows set xsime to a
''' day in April 2024, which matches RF_SIME=202404 in their queries.
''' </summary>
Public Class InvoiceEntryTests

    ''' <summary>
    ''' Joins each row's cell values with | in column order and leaves out the new-row placeholder,
    ''' so an empty cell shows as nothing between two bars, as in
    ''' 2024/04/01||資材|2.50||1,234.56|3,086|.
    ''' </summary>
    Private Shared Function Grid(ByVal form As frmRfInp) As List(Of String)
        Dim rows As New List(Of String)
        For Each r As DataGridViewRow In form.xrf.Rows
            If Not r.IsNewRow Then rows.Add(String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value))))
        Next
        Return rows
    End Function

    ''' <summary>
    ''' The order is total1, total2, total3, then KG_SUU3 to KG_SUU5, and every expected array below
    ''' follows it.
    ''' </summary>
    Private Shared Function Totals(ByVal form As frmRfInp) As String()
        Return {form.total1.Text, form.total2.Text, form.total3.Text, form.KG_SUU3.Text, form.KG_SUU4.Text, form.KG_SUU5.Text}
    End Function

    ''' <summary>
    ''' Focus comes first so the Enter reaches the code box; the title checks after it show whether
    ''' the code was found or a new job was started.
    ''' </summary>
    Private Shared Sub OpenJob(ByVal form As frmRfInp, ByVal code As String)
        Focus(form.xkgcd)
        form.xkgcd.Text = code
        Press(form.xkgcd, Keys.Enter)
    End Sub

    ' A new invoice: amounts and totals follow the rows, F12 saves the rows and adds the job, and
    ' Enter on the code loads the same again.
    <Fact>
    Public Sub NewInvoiceIsSavedAndLoadedAgain()
        OnUi(Sub()
            Db.Fresh()
            Dim form As New frmRfInp
            form.Show()
            form.xsime.Value = #4/15/2024#
            ' The rate 8.00 is what turns 13,086 into a tax of 1,046 in the totals below.
            form.xtax.Text = "8.00"
            OpenJob(form, "123")
            Assert.Equal("請求入力【新規伝票です】", form.Text)
            Focus(form.xkgnm)
            form.xkgnm.Text = "新工事"
            form.KG_SUU1.Text = "1,000,000"
            form.KG_SUU2.Text = "300,000"
            Focus(form.xrf)
            EditCell(form.xrf, "YMD", 0, "2024/04/01")
            EditCell(form.xrf, "COM", 0, "資材")
            EditCell(form.xrf, "SUU", 0, "2.5")
            EditCell(form.xrf, "TAN", 0, "1234.56")
            EditCell(form.xrf, "YMD", 1, "2024/04/02")
            EditCell(form.xrf, "SUU", 1, "10")
            EditCell(form.xrf, "TAN", 1, "1000")
            ' Row 0 is 2.5 × 1,234.56 = 3,086.4, shown as 3,086, and row 1 is 10 × 1,000 = 10,000,
            ' so total1 is 13,086. 8% of that is 1,046.88, shown as 1,046, and total3 is 14,132.
            ' KG_SUU3 repeats 13,086, KG_SUU4 adds the 300,000 of KG_SUU2 to give 313,086, and
            ' KG_SUU5 is 1,000,000 less that, 686,914.
            Assert.Equal({"13,086", "1,046", "14,132", "13,086", "313,086", "686,914"}, Totals(form))
            Answer(OK)
            Press(form.xrf, Keys.F12)
            ' Only the first row carries KG_SUU1 and the three totals; the second stores its date
            ' and amount and leaves the rest empty. RF_GAK holds 3,086, not 3,086.4.
            Assert.Equal({"1|2024/04/01|資材|3086|1000000|13086|1046|14132", "2|2024/04/02||10000||||"},
                         Db.Rows("select RF_SEQ,RF_YMD,RF_COM,RF_GAK,RF_KG_SUU1,RF_GSUU1,RF_GSUU2,RF_GSUU3 from RF where RF_SIME=202404 and RF_KG_CD=123"))
            Assert.Equal({"123|新工事"}, Db.Rows("select KG_CD,KG_NM from KG"))
            ' The grid is emptied after the save, so the reload below comes from the table and not
            ' from what was typed.
            Assert.Empty(Grid(form))
            OpenJob(form, "123")
            Assert.Equal("請求入力【修正伝票です】", form.Text)
            ' Reloaded values come back formatted: quantities and prices with two decimals,
            ' amounts as whole numbers with separators.
            Assert.Equal({"2024/04/01||資材|2.50||1,234.56|3,086|", "2024/04/02|||10.00||1,000.00|10,000|"}, Grid(form))
            Assert.Equal({"13,086", "1,046", "14,132", "13,086", "313,086", "686,914"}, Totals(form))
             End Sub)
    End Sub

    ' F3 and F2 show the next and previous job of the month, F8 deletes the job's rows, and a save
    ' without a dated row is refused.
    <Fact>
    Public Sub MonthJobsAreBrowsedDeletedAndAnUndatedSaveIsRefused()
        OnUi(Sub()
            Db.Fresh()
            ' Three April jobs and one May job, so F2 and F3 should only ever reach 100, 123 and
            ' 200.
            For Each job In {100, 123, 200}
                Db.Exec("insert into RF (RF_SIME, RF_KG_CD, RF_SEQ, RF_KG_NM, RF_YMD) values (202404, " & job & ", 1, '工事" & job & "', '2024/4/1')")
            Next
            Db.Exec("insert into RF (RF_SIME, RF_KG_CD, RF_SEQ, RF_KG_NM) values (202405, 300, 1, 'next month')")
            Dim form As New frmRfInp
            form.Show()
            form.xsime.Value = #4/15/2024#
            OpenJob(form, "123")
            Focus(form.xkgnm)
            Press(form.xkgnm, Keys.F3)
            Dim afterNext As String = form.xkgcd.Text & " " & form.xkgnm.Text
            Press(form.xkgnm, Keys.F3)
            Dim atLast As String = form.xkgcd.Text
            Press(form.xkgnm, Keys.F2)
            Press(form.xkgnm, Keys.F2)
            ' From 123, F3 goes to 200, a second F3 stays on 200 as the last April job, and two F2
            ' go back through 123 to 100; codes are shown zero-padded to seven digits.
            Assert.Equal({"0000200 工事200", "0000200", "0000100 工事100"}, {afterNext, atLast, form.xkgcd.Text & " " & form.xkgnm.Text})
            Answer(OK)
            Press(form.xkgnm, Keys.F8)
            ' F8 was pressed while job 100 was shown, so only 123 and 200 remain.
            Assert.Equal({"123", "200"}, Db.Rows("select RF_KG_CD from RF where RF_SIME=202404 order by RF_KG_CD"))
            OpenJob(form, "555")
            Focus(form.xrf)
            ' Clearing the date of the only row leaves no dated row, the case the save must
            ' refuse.
            EditCell(form.xrf, "YMD", 0, "")
            Dim messages As New List(Of String)
            Answer(Read(messages))
            Press(form.xrf, Keys.F12)
            Assert.Equal({"明細が入力されていません/登録できません"}, messages)
            ' The refused save writes no row for job 555.
            Assert.Equal(0, CInt(Db.Rows("select count(*) from RF where RF_KG_CD=555")(0)))
             End Sub)
    End Sub

    ' The tax rate is a user setting: closing the window saves the rate shown, untouched or typed,
    ' for the next start, beginning from no saved settings file.
    <Fact>
    Public Sub TaxRateIsKeptAcrossARestart()
        OnUi(Sub()
            Db.Fresh()
            Dim settings = TELTAVAN.My.MySettings.Default
            ' Deleting each user.config under LocalApplicationData whose path contains
            ' TELTAVAN.Tests, then calling Reload, starts the test from no saved settings,
            ' whatever an earlier run left.
            For Each saved In IO.Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "user.config", IO.SearchOption.AllDirectories)
                If saved.Contains("TELTAVAN.Tests") Then IO.File.Delete(saved)
            Next
            settings.Reload()
            Dim form As New frmRfInp
            form.Show()
            ' Closing without any edit must still store the rate shown, which the next Reload
            ' reads back.
            form.Close()
            settings.Reload()
            Dim untouched As String = settings.消費税率
            form = New frmRfInp
            form.Show()
            form.xtax.Text = "10.00"
            form.Close()
            settings.Reload()
            Dim typed As String = settings.消費税率
            ' Restoring 8.00 and saving before the assertion means a failing check does not leave
            ' 10.00 stored for later tests.
            settings.消費税率 = "8.00"
            settings.Save()
            Assert.Equal({"8.00", "10.00"}, {untouched, typed})
             End Sub)
    End Sub

    ' Pasted tab-separated lines become rows above the current one and count in the totals; rows
    ' copy to the clipboard and delete; descriptions become suggestions in the description column.
    <Fact>
    Public Sub GridRowsArePastedCopiedAndDeleted()
        OnUi(Sub()
            Db.Fresh()
            Db.Exec("insert into RF (RF_SIME, RF_KG_CD, RF_SEQ, RF_YMD, RF_COM, RF_SUU, RF_TAN, RF_GAK) values (202404, 1, 1, '2024/4/1', 'Z', 1, 1000, 1000)")
            Dim form As New frmRfInp
            form.Show()
            form.xsime.Value = #4/15/2024#
            OpenJob(form, "1")
            Focus(form.xrf)
            ' The current cell decides where pasted rows go: with it on row 0, the loaded row Z
            ' moves down to row 2.
            form.xrf.CurrentCell = form.xrf("YMD", 0)
            ' Two lines of seven tab-separated fields, each filling the next grid column in order,
            ' so the empty second field leaves the second column empty.
            Clipboard.SetText("2024/4/2" & vbTab & vbTab & "A" & vbTab & "1" & vbTab & "m" & vbTab & "100" & vbTab & "100" & vbCrLf &
                              "2024/4/3" & vbTab & vbTab & "B" & vbTab & "2" & vbTab & "m" & vbTab & "50" & vbTab & "100" & vbCrLf)
            Answer(OK)
            form.貼り付けToolStripMenuItem.PerformClick()
            ' Pasted text stays as typed, 1 and 100, while the loaded row keeps its formatted 1.00
            ' and 1,000.00.
            Assert.Equal({"2024/4/2||A|1|m|100|100|", "2024/4/3||B|2|m|50|100|", "2024/4/1||Z|1.00||1,000.00|1,000|"}, Grid(form))
            ' total1 sums the amount column: 100 + 100 + 1,000 = 1,200.
            Assert.Equal("1,200", form.total1.Text)
            form.xrf.CurrentCell = form.xrf("COM", 2)
            ' The editor has to be open to reach its TextBox and AutoCompleteCustomSource; EndEdit
            ' closes it before the rows are selected.
            form.xrf.BeginEdit(True)
            Dim suggestions = CType(form.xrf.EditingControl, TextBox).AutoCompleteCustomSource.Cast(Of String)().ToList()
            form.xrf.EndEdit()
            ' The loaded description comes first, then the pasted ones in paste order.
            Assert.Equal({"Z", "A", "B"}, suggestions)
            form.xrf.ClearSelection()
            form.xrf.Rows(2).Selected = True
            form.コピーToolStripMenuItem.PerformClick()
            Assert.Contains("2024/4/1" & vbTab & vbTab & "Z" & vbTab & "1.00", Clipboard.GetText())
            form.xrf.ClearSelection()
            ' Rows 0 and 1 are the two pasted rows, so deleting them brings total1 back to row Z's
            ' 1,000.
            form.xrf.Rows(0).Selected = True
            form.xrf.Rows(1).Selected = True
            form.削除ToolStripMenuItem.PerformClick()
            Assert.Equal({"2024/4/1||Z|1.00||1,000.00|1,000|"}, Grid(form))
            Assert.Equal("1,000", form.total1.Text)
             End Sub)
    End Sub
End Class
