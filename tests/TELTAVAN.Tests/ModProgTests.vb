Public Class ModProgTests

    <Fact>
    Public Sub RoundingModes()
        ' RoundData: 0 truncates, 1 rounds any fraction away from zero, 2 rounds half away.
        Assert.Equal({2.0, 3.0, -3.0, 3.0, -3.0, 2.0, 2.0000000000001, 0.0},
                     {RoundData(0, 2.9), RoundData(1, 2.1), RoundData(1, -2.1), RoundData(2, 2.5), RoundData(2, -2.5),
                      RoundData(2, 2.4), RoundData(1, 2.0000000000001), RoundData(3, 2.5)})
        ' HbRoundData swaps codes 0 and 2.
        Assert.Equal({2.0, 3.0, 3.0}, {HbRoundData(2, 2.9), HbRoundData(0, 2.5), HbRoundData(1, 2.1)})
        ' RoundData1 rounds at the units, tens or hundreds; another digit gives 0.
        Assert.Equal({1230.0, 1200.0, 1235.0, 0.0}, {RoundData1(2, 1, 1234), RoundData1(2, 2, 1234), RoundData1(1, 0, 1234.2), RoundData1(2, 3, 1234)})
    End Sub

    <Fact>
    Public Sub TimeCalculations()
        Assert.Equal({1.5, 0.2, 2.0, 1.25}, {time60to10(1.3, 2), time60to10(0.15, 1), time60to10(1.57, 1), time60to10(1.15, 2)})
        Assert.Equal(90, time_min(130))
        Assert.Equal({215, 2415}, {time_add(130, 45), time_add(2330, 45)})
        Assert.Equal({745, -785}, {time_sub(930, 1715), time_sub(1715, 930)})
        Assert.Equal({745, 230, 130}, {time_chk(930, 1715), time_chk(-130, 0), time_sub(-130, 0)})
    End Sub

    <Fact>
    Public Sub StringHelpers()
        Assert.Equal({"ＡＢ   ", "AB     ", "ＡＢＣ"}, {str_len_set("ＡＢ", 5), str_len_set("AB", 5), str_len_set("ＡＢＣ", 2)})
        Dim d1 As String = Nothing, d2 As String = Nothing, e1 As String = Nothing, e2 As String = Nothing
        str_par_set("a=b=c", "=", d1, d2)
        str_par_set("abc", "=", e1, e2)
        Assert.Equal({"a", "b=c", "abc", ""}, {d1, d2, e1, e2})
        Assert.Equal({"   12", "123456"}, {str_keta_set("12", 5), str_keta_set("123456", 5)})
        Assert.Equal({0.0, 0.0, 1234.5}, {suu_set(""), suu_set("abc"), suu_set("1,234.5")})
    End Sub

    <Fact>
    Public Sub ConfigurationLines()
        Dim file As String = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(file, {"[TEXT]=first", "[TEXT_PATH]=/tmp/out", "[NOEQ]"})
        Assert.Equal({"first", "/tmp/out", "[NOEQ]", ""},
                     {cfg_set(file, "[TEXT"), cfg_set(file, "[TEXT_PATH]"), cfg_set(file, "[NOEQ]"), cfg_set(file, "[NONE]")})
        Assert.Equal("", cfg_set(file & ".missing", "[TEXT]"))
    End Sub

    ' frm_clr clears panels and tab pages recursively but not a GroupBox; frm_ctof and frm_ftoc
    ' copy controls and fields of the same name, through the ExTextBox format. A control that
    ' frm_ctof cannot copy, here one with no field, raises the error to its caller.
    <Fact>
    Public Sub FormAndRecordCopies()
        OnUi(Sub()
            Db.Fresh()
            Dim top As New Panel, inner As New Panel, group As New GroupBox
            Dim code As New Ralletro.ExTextBox With {.Name = "KG_CD", .Format = "0000000", .Text = "42"}
            Dim name As New TextBox With {.Name = "KG_NM", .Text = "工事A"}
            Dim kept As New TextBox With {.Text = "kept"}
            Dim check As New CheckBox With {.Checked = True}
            inner.Controls.Add(name)
            group.Controls.Add(kept)
            top.Controls.AddRange({code, inner, group, check})
            Dim rs As ADODB.Recordset = Nothing
            ado_open(rs, "KG", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            Assert.Throws(Of IndexOutOfRangeException)(Sub() frm_ctof(rs, top.Controls))
            rs.Update()
            ado_close(rs)
            frm_clr(top.Controls)
            Assert.Equal({"", "", "kept", "False"}, {code.Text, name.Text, kept.Text, check.Checked.ToString()})
            Assert.Equal({"42|工事A"}, Db.Rows("select KG_CD,KG_NM from KG"))
            kg_select(rs, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly, 42)
            frm_ftoc(rs, top.Controls)
            Assert.Equal({"0000042", "工事A"}, {code.Text, name.Text})
             End Sub)
    End Sub

    ' The panel_ versions work on one panel and do not enter a nested one.
    <Fact>
    Public Sub PanelCopiesStayInTheirPanel()
        OnUi(Sub()
            Db.Fresh()
            Db.Exec("insert into KG (KG_CD, KG_NM) values (7, '工事B')")
            Dim top As New Panel, inner As New Panel
            Dim code As New TextBox With {.Name = "KG_CD", .Text = "9"}
            Dim name As New TextBox With {.Name = "KG_NM", .Text = "inner"}
            inner.Controls.Add(name)
            top.Controls.AddRange({code, inner})
            Dim rs As ADODB.Recordset = Nothing
            kg_select(rs, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, 7)
            panel_ftoc(rs, top)
            Assert.Equal({"7", "inner"}, {code.Text, name.Text})
            code.Text = "8"
            panel_ctof(rs, top)
            rs.Update()
            ado_close(rs)
            panel_clr(top)
            Assert.Equal({"", "inner"}, {code.Text, name.Text})
            Assert.Equal({"8|工事B"}, Db.Rows("select KG_CD,KG_NM from KG"))
             End Sub)
    End Sub

    ' ListView_To_Text writes the column titles and the rows, tab-separated, in code page 932, to
    ' the file chosen in the save dialog; a list with MultiSelect on gives only its checked rows.
    ' A row that lacks a column ends the export with a message, and what was written is closed.
    <Fact>
    Public Sub ListViewExportsTabSeparatedText()
        OnUi(Sub()
            Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".TXT")
            Dim list As New ListView
            list.Columns.Add("コード")
            list.Columns.Add("工事名")
            list.Items.Add("0000001").SubItems.Add("工事A")
            list.Items.Add("0000002").SubItems.Add("工事B")
            list.Items(1).Checked = True
            Dim messages As New List(Of String)
            Dim save As Action(Of Form) = Sub(f)
                                              f.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "*.TXT").Text = file
                                              f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                                          End Sub
            Answer(save, Read(messages))
            ListView_To_Text(list)
            Dim written As String() = {"コード" & vbTab & "工事名", "0000002" & vbTab & "工事B"}
            Assert.Equal(written, IO.File.ReadAllLines(file, Text.Encoding.GetEncoding(932)))
            Assert.Contains("(" & file & ")の保存が終了しました", messages)
            list.Items.Add("0000003").Checked = True
            file = IO.Path.ChangeExtension(file, ".2.TXT")
            Answer(save, Read(messages))
            ListView_To_Text(list)
            Assert.Equal(written, IO.File.ReadAllLines(file, Text.Encoding.GetEncoding(932)))
            Assert.EndsWith("/保存できませんでした", messages.Last())
             End Sub)
    End Sub
End Class
