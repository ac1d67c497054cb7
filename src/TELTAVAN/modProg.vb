' Starts the program and provides shared helpers for it. Main opens an ADO connection to an Access
' database file in the executable's folder, keeps it in the public data_Connection, runs the input
' form's message loop and closes the connection when that form ends. The ado_set family reads a
' named recordset field as a typed value, with a default for empty fields. frm_ftoc and frm_ctof,
' and their panel variants, use this to move values between controls and the same-named fields of
' the current record, matching controls by type name and recursing into containers. The remaining
' functions handle rounding by mode, HHMM clock arithmetic, string padding and splitting, number
' parsing and reading key=value lines from a text file.
Option Strict Off
Option Explicit On

Imports ADODB

Module modProg
	
    'If you need to call the form from modProg, used "Namespace.formname.varname".
    'To call a form, used "IG_xxx.frmTitle.Show()", using method.

    '集計値損失初期化
    Public WinLineBase1 As Double 'Winx-WinbX
    Public WinLineBase2 As Double 'Winx-WinbY

    Public FlgUrMnt As Short
    Public FlgNyMnt As Short
    Public FlgSrMnt As Short
    Public FlgShMnt As Short
    Public FlgSkMnt As Short

    Public CLIENTPATH As String
    Public SQL_USER_NAME As String
    Public SQL_SERVER_NAME As String
    Public SQL_TABLE_NAME As String
    Public SQL_USER_PASS As String
    
    Public LoginFlg As Short
    Public SQL_USER_LEVEL As Short
    Public fMainForm As Form
    ''' <summary>
    ''' Opened by Main before the form runs and closed after it ends, so code running inside the
    ''' form can use it only while the form is open.
    ''' </summary>
    Public data_Connection As Connection
    Private datFRM As Recordset

    ''' <summary>
    ''' Entry point: sets the shared login values, opens the database connection, then runs the
    ''' form. Application.Run blocks until that form closes, so the Close below runs only after the
    ''' user leaves the program.
    ''' </summary>
    Public Sub Main()
        On Error GoTo err_Main

        SQL_USER_NAME = "LORROTEC"
        SQL_USER_PASS = "<DB_PASSWORD>"
        SQL_SERVER_NAME = ""        '(データソース名　２００６．１１．１２)
        SQL_TABLE_NAME = "LORROTEC-ELVIBEX.mdb"

        data_Connection = New Connection
        ' The data file is looked up in the executable's folder, using the lowercased path. The
        ' provider is the Jet OLE DB 4.0 engine, so the file is an Access .mdb.
        data_Connection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & LCase(Application.StartupPath) & "\LORROTEC-ELVIBEX.mdb" & ";Persist Security Info=True;Jet OLEDB:Database Password=<DB_PASSWORD>"
        data_Connection.Open()

        ' From here an error closes the connection, shows the message and ends.
        On Error GoTo err_Main2
        Application.Run(frmRfInp)

        data_Connection.Close()

        Exit Sub
' Reached only when setting up or opening the connection fails; the connection is not open then,
' so it is not closed here.
err_Main:
        MsgBox(Err.Description)
        Exit Sub
err_Main2:
        data_Connection.Close()
        MsgBox(Err.Description)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Rounds ddmy at a power-of-ten place chosen by kbn1 (0 ones, 1 tens, 2 hundreds) using
    ''' RoundData's kbn mode: the value is divided down, rounded to a whole number, then multiplied
    ''' back. Example: kbn 2, kbn1 2, 1250 gives 12.5, then 13, then 1300; kbn 0, kbn1 1, 129 gives
    ''' 12.9, then 12, then 120. A kbn1 outside 0 to 2 leaves ddmy1 at 0 and returns 0.
    ''' </summary>
    Public Function RoundData1(ByRef kbn As Short, ByRef kbn1 As Short, ByRef ddmy As Double) As Double
        Dim ddmy1 As Double
        Dim ddmy2 As Double

        Select Case kbn1
            Case 0
                ddmy1 = ddmy
            Case 1
                ddmy1 = ddmy / 10
            Case 2
                ddmy1 = ddmy / 100
        End Select

        ddmy2 = RoundData(kbn, ddmy1)

        Select Case kbn1
            Case 0
                ddmy1 = ddmy2
            Case 1
                ddmy1 = ddmy2 * 10
            Case 2
                ddmy1 = ddmy2 * 100
        End Select
        RoundData1 = ddmy1

    End Function

    ''' <summary>
    ''' Rounds to a whole number by mode: kbn 0 truncates toward zero, 1 moves any fraction away
    ''' from zero (2.1 gives 3, -2.1 gives -3), and 2 rounds halves away from zero (2.5 gives 3,
    ''' -2.5 gives -3, 2.49 gives 2). Any other kbn returns 0.
    ''' </summary>
    Public Function RoundData(ByRef kbn As Short, ByRef ddmy As Double) As Double
        Select Case kbn
            Case 0
                RoundData = Fix(ddmy)
            Case 1
                ' The fraction is rounded to 10 places before comparing so binary noise does not
                ' decide the result; a fraction that rounds to zero returns ddmy itself, not
                ' Fix(ddmy).
                If System.Math.Round(ddmy - Fix(ddmy), 10) > 0 Then
                    RoundData = Fix(ddmy) + 1
                ElseIf System.Math.Round(ddmy - Fix(ddmy), 10) < 0 Then
                    RoundData = Fix(ddmy) - 1
                Else
                    RoundData = ddmy
                End If
            Case 2
                ' Example: 1.45 leaves a stored fraction a hair under 0.45, which rounds to 0.45
                ' and so truncates to 1; a fraction that rounds to exactly 0.5 counts as a half.
                If System.Math.Round(ddmy - Fix(ddmy), 10) >= 0.5 Then
                    RoundData = Fix(ddmy) + 1
                ElseIf System.Math.Round(ddmy - Fix(ddmy), 10) <= -0.5 Then
                    RoundData = Fix(ddmy) - 1
                Else
                    RoundData = Fix(ddmy)
                End If
        End Select
    End Function

    ''' <summary>
    ''' Same three rules as RoundData with the codes for truncation and half rounding exchanged:
    ''' here kbn 2 truncates, 1 moves away from zero and 0 rounds halves away from zero. Any other
    ''' kbn returns 0.
    ''' </summary>
    Public Function HbRoundData(ByRef kbn As Short, ByRef ddmy As Double) As Double
        Select Case kbn
            Case 2
                HbRoundData = Fix(ddmy)
            Case 1
                If System.Math.Round(ddmy - Fix(ddmy), 10) > 0 Then
                    HbRoundData = Fix(ddmy) + 1
                ElseIf System.Math.Round(ddmy - Fix(ddmy), 10) < 0 Then
                    HbRoundData = Fix(ddmy) - 1
                Else
                    HbRoundData = ddmy
                End If
            Case 0
                If System.Math.Round(ddmy - Fix(ddmy), 10) >= 0.5 Then
                    HbRoundData = Fix(ddmy) + 1
                ElseIf System.Math.Round(ddmy - Fix(ddmy), 10) <= -0.5 Then
                    HbRoundData = Fix(ddmy) - 1
                Else
                    HbRoundData = Fix(ddmy)
                End If
        End Select
    End Function

    ''' <summary>
    ''' Reads field nm of the current record as a value typed by the field's ADO type, delegating to
    ''' the matching *_ado_set helper so empty fields get that helper's default. Field types outside
    ''' the listed groups give an empty string. Any error, such as a name with no field or no
    ''' current record, gives DBNull.Value instead of raising.
    ''' </summary>
    Public Function ado_set(ByRef datDBF As Recordset, ByRef nm As String) As Object
        On Error GoTo err_ado_set
        Select Case datDBF.Fields(nm).Type
            Case DataTypeEnum.adSmallInt, DataTypeEnum.adTinyInt, DataTypeEnum.adUnsignedSmallInt, DataTypeEnum.adUnsignedTinyInt
                ado_set = int_ado_set(datDBF, nm)

            Case DataTypeEnum.adBigInt, DataTypeEnum.adInteger, DataTypeEnum.adUnsignedBigInt, DataTypeEnum.adUnsignedInt
                ado_set = lng_ado_set(datDBF, nm)

            Case DataTypeEnum.adDecimal, DataTypeEnum.adDouble, DataTypeEnum.adNumeric, DataTypeEnum.adSingle
                ado_set = dbl_ado_set(datDBF, nm)

            ' All date and time types go to date_ado_set, so an empty one comes back as
            ' 1900-01-01.
            Case DataTypeEnum.adDate, DataTypeEnum.adDBDate, DataTypeEnum.adDBTime, DataTypeEnum.adDBTimeStamp
                ado_set = date_ado_set(datDBF, nm)

            Case DataTypeEnum.adBSTR, DataTypeEnum.adVarChar, DataTypeEnum.adVarWChar, DataTypeEnum.adWChar, DataTypeEnum.adChar, DataTypeEnum.adLongVarWChar, DataTypeEnum.adLongVarChar
                ado_set = str_ado_set(datDBF, nm)

            Case DataTypeEnum.adBoolean
                ado_set = bool_ado_set(datDBF, nm)
            Case Else
                ado_set = ""
        End Select
        Exit Function
err_ado_set:
        ado_set = DBNull.Value
    End Function

    Public Function int_ado_set(ByRef datDBF As Recordset, ByRef nm As String) As Short
        ' The value is read only when both checks pass; otherwise 0 is returned, so a caller
        ' cannot tell an empty field from a stored 0. The other typed helpers below use the same
        ' test.
        If VarType(datDBF.Fields(nm)) > 1 And datDBF.Fields(nm).ActualSize > 0 Then
            int_ado_set = datDBF.Fields(nm).Value
        Else
            int_ado_set = 0
        End If
    End Function

    Public Function lng_ado_set(ByRef datDBF As Recordset, ByRef nm As String) As Integer
        If VarType(datDBF.Fields(nm)) > 1 And datDBF.Fields(nm).ActualSize > 0 Then
            lng_ado_set = datDBF.Fields(nm).Value
        Else
            lng_ado_set = 0
        End If
    End Function

    Public Function dbl_ado_set(ByRef datDBF As Recordset, ByRef nm As String) As Double
        If VarType(datDBF.Fields(nm)) > 1 And datDBF.Fields(nm).ActualSize > 0 Then
            dbl_ado_set = datDBF.Fields(nm).Value
        Else
            dbl_ado_set = 0
        End If
    End Function

    Public Function date_ado_set(ByRef datDBF As Recordset, ByRef nm As String) As Date
        If VarType(datDBF.Fields(nm)) > 1 And datDBF.Fields(nm).ActualSize > 0 Then
            date_ado_set = datDBF.Fields(nm).Value
        Else
            ' The string literal is converted to a Date under Option Strict Off; it is the same
            ' date frm_clr writes to a DateTimePicker.
            date_ado_set = "1900-01-01 00:00:00"
        End If
    End Function

    Public Function str_ado_set(ByRef datDBF As Recordset, ByRef nm As String) As String
        If VarType(datDBF.Fields(nm)) > 1 And datDBF.Fields(nm).ActualSize > 0 Then
            str_ado_set = datDBF.Fields(nm).Value
        Else
            str_ado_set = ""
        End If
    End Function

    Public Function bool_ado_set(ByRef datDBF As Recordset, ByRef nm As String) As Boolean
        If VarType(datDBF.Fields(nm)) > 1 And datDBF.Fields(nm).ActualSize > 0 Then
            bool_ado_set = datDBF.Fields(nm).Value
        Else
            ' 0 converts to False, so an empty field reads as unchecked.
            bool_ado_set = 0
        End If
    End Function

    '全角指定のある文字列で，全体の長さを指定する。
    Public Function str_len_set(ByRef dtsoc As String, ByRef dtlen As Short) As String
        Dim Wsoc As String
        Dim ddlen, ctr1 As Short
        ddlen = 0
        ' Each character adds one, then loses it again when StrConv Wide changes it. Characters
        ' already in wide form therefore count one, and characters that have a wide form count
        ' zero. Example: with dtlen 4, a string of two wide characters and one narrow letter
        ' counts 2 and gets two spaces appended.
        For ctr1 = 1 To Len(dtsoc)
            ddlen = ddlen + Len(Mid(dtsoc, ctr1, 1))
            Wsoc = StrConv(Mid(dtsoc, ctr1, 1), VbStrConv.Wide)
            If StrComp(Wsoc, Mid(dtsoc, ctr1, 1)) <> 0 Then
                ddlen = ddlen - 1
            End If
        Next
        ' A string already at or over dtlen is returned unchanged, never cut.
        If ddlen >= dtlen Then
            str_len_set = dtsoc
        Else
            str_len_set = dtsoc & New String(" "c, dtlen - ddlen)
        End If
    End Function

    ''' <summary>
    ''' Splits soc at the first occurrence of dest: data1 gets the text before it, and data2 gets
    ''' the text after its first character. With no match, data1 is soc and data2 is empty. Because
    ''' data2 skips only one character, a longer dest leaves its tail in data2: splitting "a::b" on
    ''' "::" gives "a" and ":b".
    ''' </summary>
    Public Sub str_par_set(ByVal soc As String, ByVal dest As String, ByRef data1 As String, ByRef data2 As String)
        Dim ddpos As Short
        data1 = soc
        data2 = ""
        ddpos = InStr(1, soc, dest)
        If ddpos > 0 Then
            data1 = Mid(soc, 1, ddpos - 1)
            data2 = Mid(soc, ddpos + 1)
        End If
    End Sub

    ''' <summary>
    ''' Reads soc as hours with minutes in the first two decimal places and returns decimal hours to
    ''' keta places: 1.30 with keta 2 gives 1.5. CInt rounds halves to even, so 0.15 (15 minutes)
    ''' with keta 1 gives 0.2, not 0.3, and 0.57 carries to 1. keta 0 or less rounds to whole hours,
    ''' and keta must stay below 10 so that 10 to the keta fits in an Integer.
    ''' </summary>
    Public Function time60to10(ByRef soc As Double, ByRef keta As Short) As Double
        Dim ctr1 As Short
        Dim ddriji, kk, ddsyou, ddmei As Integer
        Dim ddans As Double

        ddsyou = Fix(soc)
        kk = 1
        ' kk becomes 10 to the keta; with keta 0 or less the loop does not run and kk stays 1.
        For ctr1 = 0 To keta - 1
            kk = kk * 10
        Next

        ' Multiplying by 100 and rounding to 10 places before Mod makes a product such as
        ' 129.99999999999997 from binary storage count as 130, that is 30 minutes, not 29. Fix
        ' then drops any third decimal place.
        ddmei = Fix(System.Math.Round(soc * 100, 10) Mod 100)
        If ddmei <> 0 Then
            ddans = ddmei / 60
        Else
            ddans = 0
        End If
        ddriji = CInt(ddans * kk)
        time60to10 = ddsyou + ddriji / kk
    End Function

    ''' <summary>
    ''' Converts an HHMM integer to minutes: 130 gives 1*60 + 30 = 90, and 2359 gives 1439. Fix and
    ''' Mod both keep the sign, so -130 gives -90.
    ''' </summary>
    Public Function time_min(ByRef soc As Integer) As Integer
        Dim ddimin(2) As Integer
        ddimin(0) = Fix(soc / 100)
        ddimin(1) = soc Mod 100
        time_min = ddimin(0) * 60 + ddimin(1)
    End Function

    ''' <summary>
    ''' Adds two HHMM times: 945 + 130 gives hours 10 and minutes 75, which carries once to 1115.
    ''' Only one carry of 60 is made and hours never wrap at 24, so 2330 + 100 gives 2430.
    ''' </summary>
    Public Function time_add(ByRef st As Integer, ByRef ed As Integer) As Integer
        Dim kk(3, 2) As Integer

        kk(0, 0) = Fix(st / 100)
        kk(0, 1) = Fix(st Mod 100)
        kk(1, 0) = Fix(ed / 100)
        kk(1, 1) = Fix(ed Mod 100)
        kk(2, 0) = kk(0, 0) + kk(1, 0)
        kk(2, 1) = kk(0, 1) + kk(1, 1)
        If kk(2, 1) >= 60 Then
            kk(2, 0) = kk(2, 0) + 1
            kk(2, 1) = kk(2, 1) - 60
        End If
        time_add = kk(2, 0) * 100 + kk(2, 1)
    End Function

    ''' <summary>
    ''' Returns ed minus st in HHMM, borrowing one hour when the minutes go negative: st 945, ed
    ''' 1115 gives 2 hours and -30 minutes, borrowed to 1*100 + 30 = 130. An ed before st yields a
    ''' negative hour part; for example, st 1000, ed 930 gives -100 + 30 = -70.
    ''' </summary>
    Public Function time_sub(ByRef st As Integer, ByRef ed As Integer) As Integer
        Dim kk(3, 2) As Integer

        kk(0, 0) = Fix(st / 100)
        kk(0, 1) = Fix(st Mod 100)
        kk(1, 0) = Fix(ed / 100)
        kk(1, 1) = Fix(ed Mod 100)
        kk(2, 0) = kk(1, 0) - kk(0, 0)
        kk(2, 1) = kk(1, 1) - kk(0, 1)
        If kk(2, 1) < 0 Then
            kk(2, 0) = kk(2, 0) - 1
            kk(2, 1) = kk(2, 1) + 60
        End If
        time_sub = kk(2, 0) * 100 + kk(2, 1)
    End Function

    ''' <summary>
    ''' Also returns ed minus st in HHMM, but splits the hours with Int, which floors, instead of
    ''' Fix. For non-negative inputs it matches time_sub: st 1050, ed 1210 gives 1 hour and 60 - 50
    ''' + 10 = 20 minutes, so 120.
    ''' </summary>
    Public Function time_chk(ByRef st As Integer, ByRef ed As Integer) As Integer
        Dim kk(3, 2) As Integer

        kk(0, 0) = Int(st / 100)
        kk(0, 1) = st Mod 100
        kk(1, 0) = Int(ed / 100)
        kk(1, 1) = ed Mod 100
        kk(2, 0) = kk(1, 0) - kk(0, 0)
        If kk(0, 1) > kk(1, 1) Then
            kk(2, 0) = kk(2, 0) - 1
            kk(2, 1) = 60 - kk(0, 1) + kk(1, 1)
        Else
            kk(2, 1) = kk(1, 1) - kk(0, 1)
        End If
        time_chk = kk(2, 0) * 100 + kk(2, 1)
    End Function

    ''' <summary>
    ''' Left-pads soc with spaces to keta characters: "12" with keta 5 gives "   12". A soc of keta
    ''' characters or more is returned as is, because the loop then runs no times.
    ''' </summary>
    Public Function str_keta_set(ByRef soc As String, ByRef keta As Short) As String
        Dim ddsoc As String
        Dim ctr1 As Short
        ddsoc = ""
        For ctr1 = Len(soc) + 1 To keta
            ddsoc = ddsoc & " "
        Next
        str_keta_set = ddsoc & soc

    End Function

    ''' <summary>
    ''' Returns the text after the first "=" on the first line of file fname that contains titol
    ''' anywhere, not just as the key. A matched line with no "=" returns the whole line, since
    ''' InStr gives 0 and Mid starts at 1. No match gives an empty string, and so does an error such
    ''' as a missing file.
    ''' </summary>
    Public Function cfg_set(ByRef fname As String, ByRef titol As String) As String
        Dim riji, kk As String

        On Error GoTo err_cfg_set

        kk = ""
        FileOpen(1, fname, OpenMode.Input)
        While Not EOF(1)
            riji = LineInput(1)
            If InStr(1, riji, titol) > 0 Then
                kk = Mid(riji, InStr(1, riji, "=") + 1)
                Exit While
            End If
        End While
        FileClose(1)
        cfg_set = kk
        Exit Function

err_cfg_set:
        cfg_set = ""
    End Function

    ''' <summary>
    ''' Converts text to Double with CDbl, so conversion follows the current culture. Empty or
    ''' unconvertible text returns 0 through the error handler rather than raising.
    ''' </summary>
    Public Function suu_set(ByVal cdata As String) As Double
        On Error GoTo ERR_suu_set

        If Len(cdata) <> 0 Then
            suu_set = CDbl(cdata)
        Else
            suu_set = 0
        End If
        Exit Function

ERR_suu_set:
        suu_set = 0
    End Function

    ''' <summary>
    ''' Clears each control in Pdata by its runtime type name, recursing into Panel, TabControl and
    ''' TabPage children. Names are matched exactly, so a subclass under another name, or a
    ''' container such as GroupBox, is left untouched. Editable combo boxes and text boxes are
    ''' emptied, lists and drop-down-only combos go to their first item when they have one, date
    ''' pickers go to 1900-01-01 and check boxes are cleared.
    ''' </summary>
    Public Sub frm_clr(ByRef Pdata As System.Windows.Forms.Control.ControlCollection)
        Dim ctr1 As Integer
        Dim TypeName As String

        ' The loop runs 1 to Count and indexes ctr1 - 1 because the collection is zero-based.
        For ctr1 = 1 To Pdata.Count
            TypeName = Pdata.Item(ctr1 - 1).GetType.Name
            Select Case TypeName
                Case "ComboBox"
                    Select Case DirectCast(Pdata.Item(ctr1 - 1), System.Windows.Forms.ComboBox).DropDownStyle
                        Case System.Windows.Forms.ComboBoxStyle.Simple, System.Windows.Forms.ComboBoxStyle.DropDown
                            Pdata.Item(ctr1 - 1).Text = ""
                        Case System.Windows.Forms.ComboBoxStyle.DropDownList
                            If DirectCast(Pdata.Item(ctr1 - 1), System.Windows.Forms.ComboBox).Items.Count > 0 Then
                                DirectCast(Pdata.Item(ctr1 - 1), System.Windows.Forms.ComboBox).SelectedIndex = 0
                            End If
                    End Select
                Case "ListBox"
                    If DirectCast(Pdata.Item(ctr1 - 1), System.Windows.Forms.ListBox).Items.Count > 0 Then
                        DirectCast(Pdata.Item(ctr1 - 1), System.Windows.Forms.ListBox).SelectedIndex = 0
                    End If
                Case "IgTxt", "IgNum", "ExTextBox", "TextBox"
                    Pdata.Item(ctr1 - 1).Text = ""
                Case "DateTimePicker"
                    DirectCast(Pdata.Item(ctr1 - 1), System.Windows.Forms.DateTimePicker).Value = "1900/1/1"
                Case "CheckBox"
                    DirectCast(Pdata.Item(ctr1 - 1), System.Windows.Forms.CheckBox).Checked = 0
                Case "Panel", "TabControl", "TabPage"
                    frm_clr(Pdata.Item(ctr1 - 1).Controls)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Clears only the panel's direct children, with the same rules as frm_clr; nested Panel,
    ''' TabControl or TabPage contents are not entered.
    ''' </summary>
    Public Sub panel_clr(ByRef Pdata As System.Windows.Forms.Panel)
        Dim ctr1 As Integer
        Dim TypeName As String

        For ctr1 = 1 To Pdata.Controls.Count
            TypeName = Pdata.Controls.Item(ctr1 - 1).GetType.Name
            Select Case TypeName
                Case "ComboBox"
                    Select Case DirectCast(Pdata.Controls.Item(ctr1 - 1), System.Windows.Forms.ComboBox).DropDownStyle
                        Case System.Windows.Forms.ComboBoxStyle.Simple, System.Windows.Forms.ComboBoxStyle.DropDown
                            Pdata.Controls.Item(ctr1 - 1).Text = ""
                        Case System.Windows.Forms.ComboBoxStyle.DropDownList
                            If DirectCast(Pdata.Controls.Item(ctr1 - 1), System.Windows.Forms.ComboBox).Items.Count > 0 Then
                                DirectCast(Pdata.Controls.Item(ctr1 - 1), System.Windows.Forms.ComboBox).SelectedIndex = 0
                            End If
                    End Select
                Case "ListBox"
                    If DirectCast(Pdata.Controls.Item(ctr1 - 1), System.Windows.Forms.ListBox).Items.Count > 0 Then
                        DirectCast(Pdata.Controls.Item(ctr1 - 1), System.Windows.Forms.ListBox).SelectedIndex = 0
                    End If
                Case "IgTxt", "IgNum", "ExTextBox", "TextBox"
                    Pdata.Controls.Item(ctr1 - 1).Text = ""
                Case "DateTimePicker"
                    DirectCast(Pdata.Controls.Item(ctr1 - 1), System.Windows.Forms.DateTimePicker).Value = "1900/1/1"
                Case "CheckBox"
                    DirectCast(Pdata.Controls.Item(ctr1 - 1), System.Windows.Forms.CheckBox).Checked = 0
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Loads the current record into controls whose Name equals a field name, using ado_set for the
    ''' typed value, and recurses into Panel, TabControl and TabPage. On Error Resume Next skips any
    ''' assignment that fails. A control with no matching field (ado_set then returns DBNull), or
    ''' one given a value it rejects, keeps its previous content, and the loop goes on.
    ''' </summary>
    Public Sub frm_ftoc(ByRef datDT As Recordset, ByRef Pdata As System.Windows.Forms.Control.ControlCollection)
        Dim ctr1 As Short
        Dim TypeName As String

        On Error Resume Next

        For ctr1 = 1 To Pdata.Count
            TypeName = Pdata.Item(ctr1 - 1).GetType.Name
            Select Case TypeName
                Case "ComboBox"
                    Select Case DirectCast(Pdata.Item(ctr1 - 1), System.Windows.Forms.ComboBox).DropDownStyle
                        Case System.Windows.Forms.ComboBoxStyle.Simple, System.Windows.Forms.ComboBoxStyle.DropDown
                            DirectCast(Pdata.Item(ctr1 - 1), System.Windows.Forms.ComboBox).Text = ado_set(datDT, Pdata.Item(ctr1 - 1).Name)
                        Case System.Windows.Forms.ComboBoxStyle.DropDownList
                            ' A drop-down-only combo and a list box take the stored number as
                            ' their SelectedIndex, the same number frm_ctof writes back.
                            DirectCast(Pdata.Item(ctr1 - 1), System.Windows.Forms.ComboBox).SelectedIndex = ado_set(datDT, Pdata.Item(ctr1 - 1).Name)
                    End Select
                Case "ListBox"
                    DirectCast(Pdata.Item(ctr1 - 1), System.Windows.Forms.ListBox).SelectedIndex = ado_set(datDT, Pdata.Item(ctr1 - 1).Name)
                Case "IgTxt", "IgNum", "TextBox"
                    Pdata.Item(ctr1 - 1).Text = ado_set(datDT, Pdata.Item(ctr1 - 1).Name)
                Case "ExTextBox"
                    ' An ExTextBox with a Format shows the field through VB Format with that
                    ' pattern; without one it shows the raw value.
                    If DirectCast(Pdata.Item(ctr1 - 1), Ralletro.ExTextBox).Format = "" Then
                        Pdata.Item(ctr1 - 1).Text = ado_set(datDT, Pdata.Item(ctr1 - 1).Name)
                    Else
                        Pdata.Item(ctr1 - 1).Text = Format(ado_set(datDT, Pdata.Item(ctr1 - 1).Name), DirectCast(Pdata.Item(ctr1 - 1), Ralletro.ExTextBox).Format)
                    End If
                Case "DateTimePicker"
                    ' An empty date field arrives as 1900-01-01 from date_ado_set, which is inside
                    ' the picker's allowed range.
                    DirectCast(Pdata.Item(ctr1 - 1), System.Windows.Forms.DateTimePicker).Value = ado_set(datDT, Pdata.Item(ctr1 - 1).Name)
                Case "CheckBox"
                    DirectCast(Pdata.Item(ctr1 - 1), System.Windows.Forms.CheckBox).Checked = ado_set(datDT, Pdata.Item(ctr1 - 1).Name)
                Case "Panel"
                    frm_ftoc(datDT, Pdata.Item(ctr1 - 1).Controls)
                Case "TabControl", "TabPage"
                    frm_ftoc(datDT, Pdata.Item(ctr1 - 1).Controls)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Same loading as frm_ftoc, with the same skipping of failed assignments, but for the panel's
    ''' direct children only; nested containers are not entered.
    ''' </summary>
    Public Sub panel_ftoc(ByRef datDT As Recordset, ByRef Pdata As System.Windows.Forms.Panel)
        Dim ctr1 As Short
        Dim TypeName As String

        On Error Resume Next

        For ctr1 = 1 To Pdata.Controls.Count
            TypeName = Pdata.Controls.Item(ctr1 - 1).GetType.Name
            Select Case TypeName
                Case "ComboBox"
                    Select Case DirectCast(Pdata.Controls.Item(ctr1 - 1), System.Windows.Forms.ComboBox).DropDownStyle
                        Case System.Windows.Forms.ComboBoxStyle.Simple, System.Windows.Forms.ComboBoxStyle.DropDown
                            DirectCast(Pdata.Controls.Item(ctr1 - 1), System.Windows.Forms.ComboBox).Text = ado_set(datDT, Pdata.Controls.Item(ctr1 - 1).Name)
                        Case System.Windows.Forms.ComboBoxStyle.DropDownList
                            DirectCast(Pdata.Controls.Item(ctr1 - 1), System.Windows.Forms.ComboBox).SelectedIndex = ado_set(datDT, Pdata.Controls.Item(ctr1 - 1).Name)
                    End Select
                Case "ListBox"
                    DirectCast(Pdata.Controls.Item(ctr1 - 1), System.Windows.Forms.ListBox).SelectedIndex = ado_set(datDT, Pdata.Controls.Item(ctr1 - 1).Name)
                Case "IgTxt", "IgNum", "TextBox"
                    Pdata.Controls.Item(ctr1 - 1).Text = ado_set(datDT, Pdata.Controls.Item(ctr1 - 1).Name)
                Case "ExTextBox"
                    If DirectCast(Pdata.Controls.Item(ctr1 - 1), Ralletro.ExTextBox).Format = "" Then
                        Pdata.Controls.Item(ctr1 - 1).Text = ado_set(datDT, Pdata.Controls.Item(ctr1 - 1).Name)
                    Else
                        Pdata.Controls.Item(ctr1 - 1).Text = Format(ado_set(datDT, Pdata.Controls.Item(ctr1 - 1).Name), DirectCast(Pdata.Controls.Item(ctr1 - 1), Ralletro.ExTextBox).Format)
                    End If
                Case "DateTimePicker"
                    DirectCast(Pdata.Controls.Item(ctr1 - 1), System.Windows.Forms.DateTimePicker).Value = ado_set(datDT, Pdata.Controls.Item(ctr1 - 1).Name)
                Case "CheckBox"
                    DirectCast(Pdata.Controls.Item(ctr1 - 1), System.Windows.Forms.CheckBox).Checked = ado_set(datDT, Pdata.Controls.Item(ctr1 - 1).Name)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Copies control values into the same-named fields of the current record. It only sets values;
    ''' the caller must Update or cancel datDT. An error, such as a control with no matching field or
    ''' a value that its field rejects, goes to the caller.
    ''' </summary>
    Public Sub frm_ctof(ByRef datDT As Recordset, ByRef Pdata As System.Windows.Forms.Control.ControlCollection)
        Dim ctr1 As Short
        Dim TypeName As String

        For ctr1 = 1 To Pdata.Count
            TypeName = Pdata.Item(ctr1 - 1).GetType.Name
            Select Case TypeName
                Case "ComboBox"
                    Select Case DirectCast(Pdata.Item(ctr1 - 1), System.Windows.Forms.ComboBox).DropDownStyle
                        Case System.Windows.Forms.ComboBoxStyle.Simple, System.Windows.Forms.ComboBoxStyle.DropDown
                            datDT.Fields(Pdata.Item(ctr1 - 1).Name).Value = DirectCast(Pdata.Item(ctr1 - 1), System.Windows.Forms.ComboBox).Text
                        Case System.Windows.Forms.ComboBoxStyle.DropDownList
                            ' A drop-down-only combo or list box stores its SelectedIndex, which
                            ' is -1 when nothing is selected.
                            datDT.Fields(Pdata.Item(ctr1 - 1).Name).Value = DirectCast(Pdata.Item(ctr1 - 1), System.Windows.Forms.ComboBox).SelectedIndex
                    End Select
                Case "ListBox"
                    datDT.Fields(Pdata.Item(ctr1 - 1).Name).Value = DirectCast(Pdata.Item(ctr1 - 1), System.Windows.Forms.ListBox).SelectedIndex
                Case "IgTxt", "IgNum", "TextBox"
                    datDT.Fields(Pdata.Item(ctr1 - 1).Name).Value = Pdata.Item(ctr1 - 1).Text
                Case "ExTextBox"
                    If DirectCast(Pdata.Item(ctr1 - 1), Ralletro.ExTextBox).Format = "" Then
                        datDT.Fields(Pdata.Item(ctr1 - 1).Name).Value = Pdata.Item(ctr1 - 1).Text
                    Else
                        ' A formatted ExTextBox is read as a number through suu_set, and the field
                        ' receives the formatted string; non-numeric text therefore stores 0
                        ' formatted with the pattern.
                        datDT.Fields(Pdata.Item(ctr1 - 1).Name).Value = Format(suu_set(Pdata.Item(ctr1 - 1).Text), DirectCast(Pdata.Item(ctr1 - 1), Ralletro.ExTextBox).Format)
                    End If
                Case "DateTimePicker"
                    datDT.Fields(Pdata.Item(ctr1 - 1).Name).Value = DirectCast(Pdata.Item(ctr1 - 1), System.Windows.Forms.DateTimePicker).Value
                Case "CheckBox"
                    datDT.Fields(Pdata.Item(ctr1 - 1).Name).Value = DirectCast(Pdata.Item(ctr1 - 1), System.Windows.Forms.CheckBox).Checked
                ' Panel, TabControl and TabPage recurse with the same record, so fields inside
                ' tabs and panels are written too.
                Case "Panel"
                    frm_ctof(datDT, Pdata.Item(ctr1 - 1).Controls)
                Case "TabControl"
                    frm_ctof(datDT, Pdata.Item(ctr1 - 1).Controls)
                Case "TabPage"
                    frm_ctof(datDT, Pdata.Item(ctr1 - 1).Controls)
            End Select
        Next
    End Sub


    ''' <summary>
    ''' Writes the panel's direct children into the current record with frm_ctof's rules and no
    ''' recursion. Like frm_ctof it has no error handler, so a failure stops the loop and reaches
    ''' the caller with earlier fields already set.
    ''' </summary>
    Public Sub panel_ctof(ByRef datDT As Recordset, ByRef Pdata As System.Windows.Forms.Panel)
        Dim ctr1 As Short
        Dim TypeName As String

        For ctr1 = 1 To Pdata.Controls.Count
            TypeName = Pdata.Controls.Item(ctr1 - 1).GetType.Name
            Select Case TypeName
                Case "ComboBox"
                    Select Case DirectCast(Pdata.Controls.Item(ctr1 - 1), System.Windows.Forms.ComboBox).DropDownStyle
                        Case System.Windows.Forms.ComboBoxStyle.Simple, System.Windows.Forms.ComboBoxStyle.DropDown
                            datDT.Fields(Pdata.Controls.Item(ctr1 - 1).Name).Value = DirectCast(Pdata.Controls.Item(ctr1 - 1), System.Windows.Forms.ComboBox).Text
                        Case System.Windows.Forms.ComboBoxStyle.DropDownList
                            datDT.Fields(Pdata.Controls.Item(ctr1 - 1).Name).Value = DirectCast(Pdata.Controls.Item(ctr1 - 1), System.Windows.Forms.ComboBox).SelectedIndex
                    End Select
                Case "ListBox"
                    datDT.Fields(Pdata.Controls.Item(ctr1 - 1).Name).Value = DirectCast(Pdata.Controls.Item(ctr1 - 1), System.Windows.Forms.ListBox).SelectedIndex
                Case "IgTxt", "IgNum", "TextBox"
                    datDT.Fields(Pdata.Controls.Item(ctr1 - 1).Name).Value = Pdata.Controls.Item(ctr1 - 1).Text
                Case "ExTextBox"
                    If DirectCast(Pdata.Controls.Item(ctr1 - 1), Ralletro.ExTextBox).Format = "" Then
                        datDT.Fields(Pdata.Controls.Item(ctr1 - 1).Name).Value = Pdata.Controls.Item(ctr1 - 1).Text
                    Else
                        datDT.Fields(Pdata.Controls.Item(ctr1 - 1).Name).Value = Format(suu_set(Pdata.Controls.Item(ctr1 - 1).Text), DirectCast(Pdata.Controls.Item(ctr1 - 1), Ralletro.ExTextBox).Format)
                    End If
                Case "DateTimePicker"
                    datDT.Fields(Pdata.Controls.Item(ctr1 - 1).Name).Value = DirectCast(Pdata.Controls.Item(ctr1 - 1), System.Windows.Forms.DateTimePicker).Value
                Case "CheckBox"
                    datDT.Fields(Pdata.Controls.Item(ctr1 - 1).Name).Value = DirectCast(Pdata.Controls.Item(ctr1 - 1), System.Windows.Forms.CheckBox).Checked
            End Select
        Next
    End Sub

End Module
