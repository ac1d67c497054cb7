''' <summary>
''' Runs the job master window frmKgMnt and the own-company window frmCfMnt as they open from the
''' main window's menu, checking what they show and what reaches the KG and CF tables. Each test
''' hands its script to Answer before the menu click that opens the window, and that script drives
''' the window to the end. Register is the shared entry sequence: code, Enter, name, then F12 with
''' the reply prepared first.
''' </summary>
Public Class MasterTests

    ''' <summary>
    ''' Enter after the code comes before the name, so the window knows whether the code is stored
    ''' or new before the name is typed.
    ''' </summary>
    Private Shared Sub Register(ByVal w As frmKgMnt, ByVal code As String, ByVal name As String)
        Focus(w.KG_CD)
        w.KG_CD.Text = code
        Press(w.KG_CD, Keys.Enter)
        Focus(w.KG_NM)
        w.KG_NM.Text = name
        Answer(OK)
        Press(w.KG_NM, Keys.F12)
    End Sub

    ' Job master from the menu: register, modify, next and previous, delete, and F4 search.
    <Fact>
    Public Sub JobsAreRegisteredModifiedBrowsedDeletedAndSearched()
        OnUi(Sub()
            Db.Fresh()
            Dim main As New frmRfInp
            main.Show()
            Dim seen As New List(Of String)
            Answer(Sub(f)
                       Dim w = CType(f, frmKgMnt)
                       Register(w, "10", "工事10")
                       Register(w, "20", "工事20")
                       ' Code 10 is already stored, so this save replaces 工事10 with 工事十, which F2
                       ' shows below.
                       Register(w, "10", "工事十")
                       ' Read after the last save: the title is back in register mode.
                       seen.Add(w.Text)
                       w.KG_CD.Text = "10"
                       Press(w.KG_CD, Keys.Enter)
                       Focus(w.KG_NM)
                       ' F3 from 10 shows the next code, 20, and F2 returns to 10 with the title
                       ' in modify mode.
                       Press(w.KG_NM, Keys.F3)
                       seen.Add(w.KG_CD.Text & " " & w.KG_NM.Text)
                       Press(w.KG_NM, Keys.F2)
                       seen.Add(w.KG_CD.Text & " " & w.KG_NM.Text & " " & w.Text)
                       Answer(OK)
                       Press(w.KG_NM, Keys.F8)
                       ' F8 removed job 10, leaving the single row 20|工事20.
                       seen.Add(String.Join(",", Db.Rows("select KG_CD,KG_NM from KG")))
                       Focus(w.KG_CD)
                       Answer(Sub(k)
                                  ' Job 20 is the only one left, so picking the first item makes
                                  ' F4 fill 0000020.
                                  CType(Find(k, "xlist"), ListView).Items(0).Selected = True
                                  Press(Find(k, "xlist"), Keys.Enter)
                              End Sub)
                       Press(w.KG_CD, Keys.F4)
                       seen.Add(w.KG_CD.Text & " " & w.KG_NM.Text)
                       w.Close()
                   End Sub)
            main.KgMntTSMItem.PerformClick()
            Assert.Equal({"工事情報【登録モード】", "0000020 工事20", "0000010 工事十 工事情報【修正モード】", "20|工事20", "0000020 工事20"}, seen)
             End Sub)
    End Sub

    ' Own company data from the menu: F12 saves the CF_CD=1 row and closes; the next opening
    ' loads it, and saving again changes that one row.
    <Fact>
    Public Sub OwnCompanyDataIsSavedAndLoaded()
        OnUi(Sub()
            Db.Fresh()
            Dim main As New frmRfInp
            main.Show()
            Dim loaded As String = ""
            Answer(Sub(f)
                       Dim w = CType(f, frmCfMnt)
                       Focus(w.CF_NM)
                       w.CF_NM.Text = "自社株式会社"
                       w.CF_TEL.Text = "03-1234-5678"
                       Answer(OK)
                       ' The first save creates the row that the second opening reads back into
                       ' CF_NM and CF_TEL.
                       Press(w.CF_NM, Keys.F12)
                   End Sub)
            main.CfMntTSMItem.PerformClick()
            Answer(Sub(f)
                       Dim w = CType(f, frmCfMnt)
                       loaded = w.CF_NM.Text & " " & w.CF_TEL.Text
                       Focus(w.CF_NM)
                       w.CF_NM.Text = "新社名"
                       Answer(OK)
                       Press(w.CF_NM, Keys.F12)
                   End Sub)
            main.CfMntTSMItem.PerformClick()
            Assert.Equal("自社株式会社 03-1234-5678", loaded)
            ' There is still one row with CF_CD 1: the second save replaced the name and kept the
            ' telephone number typed the first time.
            Assert.Equal({"1|新社名|03-1234-5678"}, Db.Rows("select CF_CD,CF_NM,CF_TEL from CF"))
             End Sub)
    End Sub
End Class
