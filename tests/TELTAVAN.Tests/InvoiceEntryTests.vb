Public Class InvoiceEntryTests

    Private Shared Function Grid(ByVal form As frmRfInp) As List(Of String)
        Dim rows As New List(Of String)
        For Each r As DataGridViewRow In form.xrf.Rows
            If Not r.IsNewRow Then rows.Add(String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value))))
        Next
        Return rows
    End Function

    Private Shared Function Totals(ByVal form As frmRfInp) As String()
        Return {form.total1.Text, form.total2.Text, form.total3.Text, form.KG_SUU3.Text, form.KG_SUU4.Text, form.KG_SUU5.Text}
    End Function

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
            Assert.Equal({"13,086", "1,046", "14,132", "13,086", "313,086", "686,914"}, Totals(form))
            Answer(OK)
            Press(form.xrf, Keys.F12)
            Assert.Equal({"1|2024/04/01|資材|3086|1000000|13086|1046|14132", "2|2024/04/02||10000||||"},
                         Db.Rows("select RF_SEQ,RF_YMD,RF_COM,RF_GAK,RF_KG_SUU1,RF_GSUU1,RF_GSUU2,RF_GSUU3 from RF where RF_SIME=202404 and RF_KG_CD=123"))
            Assert.Equal({"123|新工事"}, Db.Rows("select KG_CD,KG_NM from KG"))
            Assert.Empty(Grid(form))
            OpenJob(form, "123")
            Assert.Equal("請求入力【修正伝票です】", form.Text)
            Assert.Equal({"2024/04/01||資材|2.50||1,234.56|3,086|", "2024/04/02|||10.00||1,000.00|10,000|"}, Grid(form))
            Assert.Equal({"13,086", "1,046", "14,132", "13,086", "313,086", "686,914"}, Totals(form))
             End Sub)
    End Sub
End Class
