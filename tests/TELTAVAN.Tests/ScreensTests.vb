''' <summary>
''' Opens each screen through the main window's menus, its F4 keys and the print window, recording
''' each as its type name followed by its enabled function-key buttons. Describe builds that text,
''' and the shared look handler records it and cancels the window. The expected list is therefore
''' also the order in which the screens open, nested ones such as frmPrtSelect and frmJiveView
''' coming from inside the frmSkPrt handler.
''' </summary>
Public Class ScreensTests

    ' The window's name, then for each enabled function key whether its image was found.
    Private Shared Function Describe(ByVal f As Form) As String
        Dim keys As String = ""
        ' A form with no FNC control, or no enabled button in it, is described by its type name
        ' alone, as the frmRfWin and frmAbout entries show.
        Dim fnc As Control = f.Controls("FNC")
        If fnc IsNot Nothing Then
            ' TabIndex order keeps the text independent of the order the buttons were added; +
            ' means an image is set, - means none.
            For Each b As Button In fnc.Controls.OfType(Of Button)().Where(Function(x) x.Enabled).OrderBy(Function(x) x.TabIndex)
                keys &= " " & b.Name & If(b.Image Is Nothing, "-", "+")
            Next
        End If
        Return f.GetType().Name & keys
    End Function

    ' Each screen opens from the program's own menus and keys, and its function keys show images.
    <Fact>
    Public Sub EveryScreenOpens()
        OnUi(Sub()
            Db.Fresh()
            Dim main As New frmRfInp
            main.Show()
            Focus(main.xsime)
            Dim seen As New List(Of String) From {Describe(main)}
            Dim look As Action(Of Form) = Sub(f)
                                              seen.Add(Describe(f))
                                              f.DialogResult = DialogResult.Cancel
                                          End Sub
            Answer(look)
            ' F4 on the month box opens frmRfWin, and F4 on the code box opens frmKgWin.
            Press(main.xsime, Keys.F4)
            Focus(main.xkgcd)
            Answer(look)
            Press(main.xkgcd, Keys.F4)
            For Each item In {main.KgMntTSMItem, main.CfMntTSMItem, main.バージョン情報AToolStripMenuItem}
                Answer(look)
                item.PerformClick()
            Next
            Answer(Sub(sk)
                       seen.Add(Describe(sk))
                       Answer(look)
                       CType(sk, frmSkPrt).mnuPrinterSelect.PerformClick()
                       ' The first window after F12 is given OK, and the one after that is
                       ' recorded, which the expected list shows as frmJiveView.
                       Answer(Sub(m) m.DialogResult = DialogResult.OK, look)
                       Press(sk, Keys.F12)
                       sk.Close()
                   End Sub)
            main.請求書PToolStripMenuItem.PerformClick()
            Assert.Equal({"frmRfInp F1+ F4+", "frmRfWin", "frmKgWin", "frmKgMnt F1+ F4+", "frmCfMnt F1+ F12+", "frmAbout",
                          "frmSkPrt F1+ F12+", "frmPrtSelect F1+ F12+", "frmJiveView"}, seen)
             End Sub)
    End Sub

    ' バージョン情報 shows the program's title and version; ヘルプの表示 asks for TELTAVAN.chm,
    ' which under Mono ends in the help viewer's message.
    <Fact>
    Public Sub AboutAndHelpFromTheHelpMenu()
        OnUi(Sub()
            Db.Fresh()
            Dim main As New frmRfInp
            main.Show()
            Dim about As String = ""
            Answer(Sub(f)
                       Dim a = CType(f, frmAbout)
                       about = a.LabelProductName.Text & " " & a.LabelVersion.Text
                       a.OKButton.PerformClick()
                   End Sub)
            main.バージョン情報AToolStripMenuItem.PerformClick()
            Dim messages As New List(Of String)
            Answer(Read(messages))
            main.IGヘルプToolStripMenuItem.PerformClick()
            Assert.Equal("TELTAVAN バージョン 1.0.0.0", about)
            ' Only the number of messages is checked, not their text.
            Assert.Single(messages)
             End Sub)
    End Sub
End Class
