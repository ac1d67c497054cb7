Public Class SearchWindowTests

    Private Shared Function Listed(ByVal window As Form, ByVal column As Integer) As List(Of String)
        Return CType(Find(window, "xlist"), ListView).Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(column).Text).ToList()
    End Function

    ' The first page, the next one (Right) and the first again (Left), by the given column.
    Private Shared Sub Page(ByVal window As Form, ByVal column As Integer, ByVal pages As List(Of List(Of String)))
        pages.Add(Listed(window, column))
        Press(Find(window, "xlist"), Keys.Right)
        pages.Add(Listed(window, column))
        Press(Find(window, "xlist"), Keys.Left)
        pages.Add(Listed(window, column))
    End Sub

    ' The first page lists codes 1 to its size, the next one starts after it, and the first comes
    ' back; gives the page size.
    Private Shared Function CheckPaging(ByVal pages As List(Of List(Of String)), ByVal most As Integer) As Integer
        Dim size As Integer = pages(0).Count
        Assert.InRange(size, 2, most)
        Assert.Equal(Enumerable.Range(1, size).Select(Function(i) Format(i, "0000000")), pages(0))
        Assert.Equal(Format(size + 1, "0000000"), pages(1)(0))
        Assert.Equal(pages(0), pages(2))
        Return size
    End Function

    ' F4 on the job code: the window lists KG from the code on, pages forward and back, filters by
    ' keywords joined by and, then by or, and hands the chosen code back.
    <Fact>
    Public Sub JobSearchListsPagesFiltersAndReturnsTheCode()
        OnUi(Sub()
            Db.Fresh()
            For i = 1 To 60
                Db.Exec("insert into KG (KG_CD, KG_NM) values (" & i & ", '" & If(i Mod 2 = 0, "even", "odd") & If(i Mod 3 = 0, " three", "") & "')")
            Next
            Dim form As New frmRfInp
            form.Show()
            Focus(form.xkgcd)
            Dim pages As New List(Of List(Of String))
            Answer(Sub(w)
                       Dim list As Control = Find(w, "xlist")
                       Page(w, 0, pages)
                       Find(w, "xtxt2").Text = "even"
                       Find(w, "xtxt3").Text = "three"
                       Press(Find(w, "xtxt2"), Keys.Enter)
                       pages.Add(Listed(w, 0))
                       CallPrivate(Find(w, "xnm3"), "OnClick", EventArgs.Empty)
                       Press(Find(w, "xtxt2"), Keys.Enter)
                       pages.Add(Listed(w, 0))
                       CType(list, ListView).Items(1).Selected = True
                       Press(list, Keys.Enter)
                   End Sub)
            Press(form.xkgcd, Keys.F4)
            Dim size As Integer = CheckPaging(pages, 30)
            Assert.Equal(Enumerable.Range(1, 60).Where(Function(i) i Mod 6 = 0).Select(Function(i) Format(i, "0000000")), pages(3))
            Assert.Equal(Enumerable.Range(1, 60).Where(Function(i) i Mod 2 = 0 OrElse i Mod 3 = 0).Take(size).Select(Function(i) Format(i, "0000000")), pages(4))
            Assert.Equal({"0000003", "odd three"}, {form.xkgcd.Text, form.xkgnm.Text})
            Assert.True(form.Enabled)
             End Sub)
    End Sub

    ' F4 on the month: one line per job and month from the month on, filtered by name, paged,
    ' and the chosen month and code come back and load.
    <Fact>
    Public Sub InvoiceSearchListsPagesFiltersAndReturnsMonthAndCode()
        OnUi(Sub()
            Db.Fresh()
            For i = 1 To 30
                Dim month As Integer = If(i <= 15, 202404, 202405)
                Db.Exec("insert into RF (RF_SIME, RF_KG_CD, RF_SEQ, RF_KG_NM, RF_GSUU1, RF_YMD) values (" & month & ", " & i & ", 1, '" & If(i Mod 5 = 0, "five", "job") & "', " & i * 100 & ", '2024/4/1')")
                Db.Exec("insert into RF (RF_SIME, RF_KG_CD, RF_SEQ, RF_KG_NM) values (" & month & ", " & i & ", 2, 'second row')")
            Next
            Db.Exec("insert into RF (RF_SIME, RF_KG_CD, RF_SEQ, RF_KG_NM) values (202403, 99, 1, 'before')")
            Dim form As New frmRfInp
            form.Show()
            form.xsime.Value = #4/1/2024#
            Focus(form.xsime)
            Dim pages As New List(Of List(Of String))
            Answer(Sub(w)
                       Dim list As Control = Find(w, "xlist")
                       Page(w, 1, pages)
                       Find(w, "xtxt2").Text = "five"
                       Press(Find(w, "xtxt2"), Keys.Enter)
                       pages.Add(Listed(w, 0).Zip(Listed(w, 1), Function(m, c) m & " " & c).ToList())
                       CType(list, ListView).Items(3).Selected = True
                       Press(list, Keys.Enter)
                   End Sub)
            Press(form.xsime, Keys.F4)
            Dim size As Integer = CheckPaging(pages, 14)
            Assert.Equal({"2024年04月 0000005", "2024年04月 0000010", "2024年04月 0000015", "2024年05月 0000020", "2024年05月 0000025", "2024年05月 0000030"}.Take(size), pages(3))
            Assert.Equal({"2024年05月", "0000020", "five"}, {Format(form.xsime.Value, "yyyy年MM月"), form.xkgcd.Text, form.xkgnm.Text})
            Assert.Equal(2, form.xrf.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
             End Sub)
    End Sub
End Class
