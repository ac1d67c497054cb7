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
End Class
