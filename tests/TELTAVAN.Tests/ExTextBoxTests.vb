Imports Ralletro
Imports Ralletro.ExTextBox

Public Class ExTextBoxTests

    ''' <summary>
    ''' A plain TextBox goes in first, so LeaveBox always has control 0 to move focus to, and the
    ''' form is shown so that focus changes actually raise the box's enter and leave handling.
    ''' </summary>
    Private Shared Function Box(ByVal type As EnumAvailableType, ByVal format As String, Optional ByVal maxLength As Integer = 32767) As ExTextBox
        Dim form As New Form
        Dim b As New ExTextBox With {.AvailableType = type, .Format = format, .MaxLength = maxLength}
        form.Controls.Add(New TextBox)
        form.Controls.Add(b)
        form.Show()
        Return b
    End Function

    Private Shared Sub LeaveBox(ByVal b As ExTextBox)
        Focus(b.FindForm().Controls(0))
    End Sub

    ' The job as frmCfMnt joins it: the phone field (half-width characters) takes full-width
    ' typing as half-width, and drops what it does not allow.
    <Fact>
    Public Sub PhoneFieldOfOwnCompanyTakesFullWidthTypingAsHalfWidth()
        OnUi(Sub()
            Db.Fresh()
            Dim form As New frmCfMnt
            form.Show()
            Focus(form.CF_TEL)
            Type(form.CF_TEL, "０３－１２３４漢")
            Assert.Equal("03-1234", form.CF_TEL.Text)
            form.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub TypedCharactersAreFilteredByType()
        OnUi(Sub()
            Dim number = Box(EnumAvailableType.Number, "")
            Type(number, "１a2")
            Dim full = Box(EnumAvailableType.FullChar, "")
            Type(full, "ab")
            Dim none = Box(EnumAvailableType.None, "")
            Type(none, "a１")
            Dim kana = Box(EnumAvailableType.HalfKana, "")
            Type(kana, "ガx")
            Dim user = Box(EnumAvailableType.UserDefine, "")
            user.PermDefine = "12"
            Type(user, "１2x")
            Dim undefined = Box(EnumAvailableType.UserDefine, "")
            Type(undefined, "1x")
            ' Number turns "１" into "1" and drops "a"; FullChar widens "ab"; None keeps
            ' everything; HalfKana turns "ガ" into the two characters "ｶﾞ" and drops "x";
            ' UserDefine keeps only characters listed in PermDefine, so the full-width "１" is
            ' dropped, and with no PermDefine nothing is kept.
            Assert.Equal({"12", "ａｂ", "a１", "ｶﾞ", "2", ""}, {number.Text, full.Text, none.Text, kana.Text, user.Text, undefined.Text})
             End Sub)
    End Sub

    <Fact>
    Public Sub PastedTextIsFiltered()
        OnUi(Sub()
            Dim number = Box(EnumAvailableType.Number, "")
            Clipboard.SetText("1a2b3")
            Paste(number)
            Assert.Equal("123", number.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub LeaveRestoresTheFormatAndEnterStripsIt()
        OnUi(Sub()
            Dim uint = Box(EnumAvailableType.UInt, "#,##0")
            Focus(uint)
            Type(uint, "1234")
            LeaveBox(uint)
            Dim left As String = uint.Text
            Focus(uint)
            ' On leaving, the format turns 1234 into "1,234", and coming back in removes the
            ' separator again, so editing always starts from the bare digits.
            Assert.Equal({"1,234", "1234"}, {left, uint.Text})
             End Sub)
    End Sub

    <Fact>
    Public Sub FormatRulesOnLeave()
        OnUi(Sub()
            Dim int = Box(EnumAvailableType.Int, "#,##0", 5)
            Dim value = Box(EnumAvailableType.UValue, "#,##0.00")
            Dim code = Box(EnumAvailableType.Number, "0000000")
            Dim emptyCode = Box(EnumAvailableType.Number, "0000000")
            For Each b In {int, value, code, emptyCode}
                Focus(b)
            Next
            ' Text is set directly rather than typed, so only the formatting on leave is under
            ' test; "12,345" is six characters under a MaxLength of 5, which shows the formatted
            ' text is not cut, and an empty box stays empty instead of becoming "0000000".
            int.Text = "12345"
            value.Text = "1234.5"
            code.Text = "42"
            For Each b In {int, value, code, emptyCode}
                LeaveBox(b)
            Next
            Assert.Equal({"12,345", "1,234.50", "0000042", ""}, {int.Text, value.Text, code.Text, emptyCode.Text})
             End Sub)
    End Sub

    <Fact>
    Public Sub DatesAreCompletedOnLeave()
        OnUi(Sub()
            Dim year As String = Today.ToString("yyyy")
            Dim results As New List(Of String)
            For Each typed In {"3/7", "240307", "13/45", "20245/3/7"}
                Dim d = Box(EnumAvailableType.Date, "yyyy/MM/dd")
                Focus(d)
                d.Text = typed
                LeaveBox(d)
                results.Add(d.Text)
            Next
            ' "3/7" takes the current year, and "240307" is read as a two-digit year, month and
            ' day, giving 2024/03/07; "13/45" has no valid month or day and "20245/3/7" a
            ' five-digit year, so both stay as typed.
            Assert.Equal({year & "/03/07", "2024/03/07", "13/45", "20245/3/7"}, results)
             End Sub)
    End Sub

    <Fact>
    Public Sub EscapeRestoresTheTextFromEnter()
        OnUi(Sub()
            Dim b = Box(EnumAvailableType.UValue, "#,##0.00")
            b.Text = "0.50"
            Focus(b)
            Type(b, "9")
            Press(b, Keys.Escape)
            ' Escape gives back the text as it stood right after focus came in with the format
            ' removed, so "0.50" returns as "0.5" and the typed "9" is gone.
            Assert.Equal("0.5", b.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub ValidateIsRaisedWhenFocusLeavesAndCancelKeepsIt()
        OnUi(Sub()
            Dim b = Box(EnumAvailableType.None, "")
            Dim raised As Integer
            AddHandler b.Validate, Sub(s, e)
                                       raised += 1
                                       e.Cancel = True
                                   End Sub
            Focus(b)
            LeaveBox(b)
            Assert.Equal(1, raised)
            ' Setting Cancel in Validate keeps focus on the box, so the form's active control is
            ' still b after one Validate call.
            Assert.Same(b, b.FindForm().ActiveControl)
             End Sub)
    End Sub
End Class
