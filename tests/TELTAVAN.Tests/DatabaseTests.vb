Public Class DatabaseTests

    ' Main opens the database from its connection string and runs frmRfInp; closing the window
    ' stores its bounds in KRFRM, and the next start puts the window back there.
    <Fact>
    Public Sub StartStoresAndRestoresTheWindow()
        OnUi(Sub()
            Db.Fresh()
            data_Connection.Close()
            Dim seen As Point
            RunMain(Sub(f) f.Bounds = New Rectangle(40, 50, 820, 640))
            RunMain(Sub(f) seen = f.Location)
            Db.Fresh()
            Assert.Equal(New Point(40, 50), seen)
             End Sub)
    End Sub

    ' Without the database file, Main shows the error and ends.
    <Fact>
    Public Sub StartWithoutTheDatabaseShowsTheErrorAndEnds()
        OnUi(Sub()
            Db.Fresh()
            data_Connection.Close()
            IO.File.Delete(Db.File)
            Dim messages As New List(Of String)
            Answer(Read(messages))
            modProg.Main()
            Db.Fresh()
            Assert.Equal({"ファイル '" & LCase(Application.StartupPath) & "\LORROTEC-ELVIBEX.mdb' が見つかりません。"}, messages)
            Assert.Empty(Application.OpenForms)
             End Sub)
    End Sub

    Private Shared Sub RunMain(ByVal act As Action(Of Form))
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick, Sub()
                                   timer.Stop()
                                   Dim f As Form = Application.OpenForms(0)
                                   act(f)
                                   f.Close()
                               End Sub
        timer.Start()
        modProg.Main()
    End Sub

    <Fact>
    Public Sub RecordLookups()
        Db.Fresh()
        Db.Exec("insert into KG (KG_CD, KG_NM) values (123, '工事A')")
        Db.Exec("insert into CF (CF_CD, CF_NM) values (1, '自社')")
        For Each seq In {3, 1, 2}
            Db.Exec("insert into RF (RF_SIME, RF_KG_CD, RF_SEQ) values (202404, 123, " & seq & ")")
        Next
        Dim rs As ADODB.Recordset = Nothing
        ' kg_set gives the name, or "" for a missing code, and leaves the recordset closed.
        Assert.Equal({"工事A", ""}, {kg_set(rs, 123), kg_set(rs, 124)})
        Assert.Null(rs)
        Assert.Equal({0, 9}, {kg_select(rs, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly, 123), kg_select(rs, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly, 9)})
        ' rf_select gives the rows of a month and job in RF_SEQ order.
        Assert.Equal(0, rf_select(rs, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly, 202404, 123))
        Dim seqs As New List(Of Integer)
        Do Until rs.EOF
            seqs.Add(ado_set(rs, "RF_SEQ"))
            rs.MoveNext()
        Loop
        Assert.Equal({1, 2, 3}, seqs)
        Assert.Equal(9, rf_select(rs, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly, 202405, 123))
        ' cf_select sends code 1 as "01".
        Assert.Equal({0, 9}, {cf_select(rs, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly, 1), cf_select(rs, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly, 2)})
    End Sub

    <Fact>
    Public Sub AdoSetGivesTypedValuesAndDBNullForAnError()
        Db.Fresh()
        Db.Exec("insert into RF (RF_SIME, RF_KG_NM, RF_SUU, RF_YMD) values (202404, '工事A', 2.5, NULL)")
        Dim rs As ADODB.Recordset = Nothing
        ado_open(rs, "select * from RF", CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        ado_movefirst(rs)
        Dim values() As Object = {ado_set(rs, "RF_SIME"), ado_set(rs, "RF_KG_NM"), ado_set(rs, "RF_SUU"), ado_set(rs, "RF_YMD"), ado_set(rs, "RF_GAK"), ado_set(rs, "NO_SUCH")}
        Assert.Equal(New Object() {202404, "工事A", 2.5, "", 0.0, DBNull.Value}, values)
    End Sub

    ' A failure inside a transaction rolls back, so the rows stay as they were.
    <Fact>
    Public Sub RolledBackTransactionLeavesTheRows()
        Db.Fresh()
        Db.Exec("insert into KG (KG_CD, KG_NM) values (1, 'A')")
        data_Connection.BeginTrans()
        Db.Exec("delete from KG")
        Dim rs As ADODB.Recordset = Nothing
        ado_open(rs, "KG", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        rs.AddNew()
        rs.Fields("KG_CD").Value = 2
        rs.Update()
        data_Connection.RollbackTrans()
        Assert.Equal({"1|A"}, Db.Rows("select KG_CD,KG_NM from KG"))
    End Sub
End Class
