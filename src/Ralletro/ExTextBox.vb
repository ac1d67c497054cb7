Option Strict On

Imports System.ComponentModel

<DefaultEvent("Validate")> _
Public NotInheritable Class ExTextBox

    ' Title     :コントロールに利用可能な入力タイプを設定します。
    ' Type      :AvailableType
    ' Name      :_AvailableType
    ' Behavior  :
    Private _AvailableType As EnumAvailableType

    ' Title     :コントロールがフォーカスを失った際の再フォーマットの書式です。
    ' Type      :String
    ' Name      :_Format
    ' Behavior  :
    Private _Format As String

    ' Title     :ユーザ定義の入力許可文字です。編集するには、TypeプロパティをUserDefineにする必要があります。
    ' Type      :String
    ' Name      :_PermDefine
    ' Behavior  :
    Private _PermDefine As String

    ' Title     :入力許可文字列。Read Only
    ' Type      :String
    ' Name      :_Perm
    ' Behavior  :
    Private _Perm As String

    ' Title     :入力開示時のテキスト
    ' Type      :String
    ' Name      :_OldText
    ' Behavior  :
    Private _OldText As String

    ' Event     :Validate event
    ' Function  :Raised when the focus moves to another control
    Public Event Validate(ByVal sender As Object, ByVal e As CancelEventArgs)

    ' Event     :FormatChanged event
    ' Function  :Raised when the Format property changes
    Public Event FormatChanged(ByVal sender As Object, ByVal e As EventArgs)

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Applies per-type defaults for Format, ImeMode, TextAlign and the permission strings after
    ''' AvailableType changes; it writes through the public setters, so assigning Format here raises
    ''' FormatChanged.
    ''' </summary>
    Private Sub SetDefaultSetting()
        If Site Is Nothing = True Then Exit Sub
        ' Outside design mode it returns at once, so at run time only _Perm from the AvailableType
        ' setter changes and the other properties keep whatever was set on them.
        If Site.DesignMode = False Then Exit Sub

        Select Case AvailableType
            Case EnumAvailableType.None
                Format = ""
                ImeMode = ImeMode.NoControl
                TextAlign = HorizontalAlignment.Left
                Perm = ""
                PermDefine = ""
            Case EnumAvailableType.Number
                ' The format has one zero per allowed digit, so MaxLength 5 gives "00000" and 42
                ' is shown as "00042" after Leave; above 20 the existing Format is kept.
                If MaxLength <= 20 Then Format = New String("0"c, MaxLength)
                ImeMode = ImeMode.Disable
                TextAlign = HorizontalAlignment.Right
                PermDefine = ""
            Case EnumAvailableType.UInt
                Format = "#,##0"
                ImeMode = ImeMode.Disable
                TextAlign = HorizontalAlignment.Right
                PermDefine = ""
            Case EnumAvailableType.Int
                Format = "#,##0"
                ImeMode = ImeMode.Disable
                TextAlign = HorizontalAlignment.Right
                PermDefine = ""
            Case EnumAvailableType.UValue
                Format = "#,##0.00"
                ImeMode = ImeMode.Disable
                TextAlign = HorizontalAlignment.Right
                PermDefine = ""
            Case EnumAvailableType.Value
                Format = "#,##0.00"
                ImeMode = ImeMode.Disable
                TextAlign = HorizontalAlignment.Right
                PermDefine = ""
            Case EnumAvailableType.HalfKana
                Format = ""
                ImeMode = ImeMode.Katakana
                TextAlign = HorizontalAlignment.Left
                PermDefine = ""
            Case EnumAvailableType.HalfRoma
                Format = ""
                ImeMode = ImeMode.Disable
                TextAlign = HorizontalAlignment.Left
                PermDefine = ""
            Case EnumAvailableType.HalfChar
                Format = ""
                ImeMode = ImeMode.Off
                TextAlign = HorizontalAlignment.Left
                Perm = ""
                PermDefine = ""
            Case EnumAvailableType.FullChar
                Format = ""
                ImeMode = ImeMode.Hiragana
                TextAlign = HorizontalAlignment.Left
                Perm = ""
                PermDefine = ""
            Case EnumAvailableType.Date
                Format = "yyyy/MM/dd"
                ImeMode = ImeMode.Disable
                TextAlign = HorizontalAlignment.Right
                PermDefine = ""
            Case EnumAvailableType.UserDefine
                Format = ""
                ImeMode = ImeMode.NoControl
                TextAlign = HorizontalAlignment.Left
                Perm = ""
                ' Under UserDefine the PermDefine setter also empties _Perm, so no character is
                ' accepted until a nonempty PermDefine is assigned.
                PermDefine = ""
        End Select
    End Sub

    ''' <summary>
    ''' Catches typed characters and pastes before the base text box handles them, and passes them
    ''' through GetDeleteNotPermString with the current Perm and AvailableType.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)

        ' The Win32 constant WM_CHAR specifies a keyboard action.
        Dim sText As String, iKey As Integer
        Select Case m.Msg
            Case &H102S ' WM_CHAR
                iKey = m.WParam.ToInt32
                ' WndProcの中で、"1～26(control + Alphabet)"は基本クラスの処理として渡す。
                ' ※１  戻り値が下記になっているため、コントロール＋文字のキー押下を行った際、
                '       Ctrl+Aで全選択処理ができないため。
                If iKey >= 1 AndAlso iKey <= 26 Then
                    ' Codes 1 to 26 are the Ctrl+letter combinations; they reach the base handler
                    ' unfiltered, because Perm would otherwise strip them and break shortcuts such
                    ' as Ctrl+A.
                    MyBase.WndProc(m)
                    Exit Sub
                End If

                sText = ChrW(m.WParam.ToInt32)
                sText = GetDeleteNotPermString(sText, Perm, AvailableType)
                ' A rejected character is swallowed: returning without calling the base handler
                ' means nothing is inserted.
                If sText = "" Then Exit Sub

                ' The base handler inserts whatever the filter produced, so a converted character
                ' replaces the typed one; under Number a full-width "１" is narrowed and inserted
                ' as "1".
                m.WParam = CType(AscW(sText(0)), IntPtr)
                If sText.Length > 1 Then
                    ' ※１原因で文字列選択状態にある場合、Deleteバグが発生すため、
                    ' 文字数が２ある際は、キーが押されたと手動で処理している。
                    MyBase.WndProc(m)
                    ' Narrowing can split one character in two, e.g. a full-width "ガ" under
                    ' HalfKana becomes "ｶ" plus "ﾞ". The first is inserted by the extra base call
                    ' above, and the second is left in m for the base call at the end.
                    m.WParam = CType(AscW(sText(1)), IntPtr)
                End If

            Case &H302S 'WM_PASTE
                ' Only text data is read from the clipboard; when there is none, the paste message
                ' reaches the base handler unchanged.
                Dim iData As IDataObject = Clipboard.GetDataObject()
                sText = CType(iData.GetData(DataFormats.Text), String)
                If Not sText Is Nothing Then
                    sText = GetDeleteNotPermString(sText, Perm, AvailableType)

                    ' The filtered text replaces the current selection; if filtering removed
                    ' everything, the selection is simply deleted.
                    SelectedText = sText
                    ' Message 0 is WM_NULL, so the base handler does nothing and the unfiltered
                    ' clipboard text is not pasted a second time.
                    m.Msg = 0
                End If
        End Select

        MyBase.WndProc(m)
    End Sub

    ' Text Property
    <DefaultValue("")> _
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal Value As String)
            MyBase.Text = Value
        End Set
    End Property

    ' Format Property Procedure Region
    <CategoryAttribute("追加定義プロパティ")> _
    <DescriptionAttribute("コントロールがフォーカスを失った際の再フォーマットの書式です。")> _
    <ParenthesizePropertyName(True)> _
    <DefaultValue("")> _
    Public Property Format() As String
        Get
            Return _Format
        End Get
        Set(ByVal Value As String)
            _Format = Value
            ' FormatChanged is raised on every assignment, even for an unchanged value and for the
            ' design-time defaults from SetDefaultSetting.
            RaiseEvent FormatChanged(Me, New System.EventArgs())
        End Set
    End Property

    ' AvailableType Property Procedure Region
    <CategoryAttribute("追加定義プロパティ")> _
    <DescriptionAttribute("コントロールに利用可能な入力タイプを設定します。")> _
    <ParenthesizePropertyName(True)> _
    <RefreshProperties(RefreshProperties.All), DefaultValue(GetType(EnumAvailableType), "None")> _
    Public Property AvailableType() As EnumAvailableType
        Get
            Return _AvailableType
        End Get
        Set(ByVal Value As EnumAvailableType)
            ' _Perm must be filled before SetDefaultSetting runs, because at design time its None,
            ' HalfChar, FullChar and UserDefine branches then overwrite Perm with an empty string.
            _AvailableType = Value

            ' Set perm
            _Perm = GetPermString(Value)

            ' Change Default Setting.
            SetDefaultSetting()
        End Set
    End Property

    ' PermDefine Property Procedure Region
    <CategoryAttribute("追加定義プロパティ")> _
    <DescriptionAttribute("ユーザ定義の入力許可文字です。編集するには、TypeプロパティをUserDefineにする必要があります。")> _
    <ParenthesizePropertyName(True)> _
    <DefaultValue("")> _
    Public Property PermDefine() As String
        Get
            Return _PermDefine
        End Get
        Set(ByVal Value As String)
            ' Outside UserDefine a nonempty value is ignored and only "" is stored; under
            ' UserDefine the value becomes both the saved definition and the live allowed set in
            ' _Perm.
            If Value = "" Then
                _PermDefine = ""
            End If

            If AvailableType = EnumAvailableType.UserDefine Then
                _PermDefine = Value
                _Perm = Value
            End If
        End Set
    End Property

    ' OldText Property Procedure Region
    Private Property OldText() As String
        Get
            Return _OldText
        End Get
        Set(ByVal Value As String)
            _OldText = Value
        End Set
    End Property

    ' Perm Property Procedure Region
    Private Property Perm() As String
        Get
            Return _Perm
        End Get
        Set(ByVal Value As String)
            _Perm = Value
        End Set
    End Property

    Private Sub ExTextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        ' On focus the display form is stripped back to the editable form, e.g. "1,234" under Int
        ' becomes "1234" and a formatted date loses its slashes; that stripped text is what Escape
        ' later restores.
        Text = GetReleaseFormatText(Text, Format, AvailableType)
        OldText = Text
        SelectAll()
    End Sub

    Private Sub ExTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        Text = GetRestoreFormatText(Text, Format, AvailableType, MaxLength)
    End Sub

    Private Sub ExTextBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating
        Dim nControl As Control = FindForm.ActiveControl
        ' Validate is raised only when the form's active control is another control; handlers
        ' receive the same CancelEventArgs, so setting Cancel blocks the move just as in
        ' Validating.
        If Me Is nControl Then Exit Sub
        RaiseEvent Validate(sender, e)
    End Sub

    Private Sub ExTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode <> Keys.Escape Then Exit Sub

        Text = OldText
        SelectAll()
    End Sub

    ' UIに表示されている文字列を母数として再フォーマット文字列を作成する。
    ' ※IMEを無効にしているため、全角／日本語文字が入ることはない
    Private Overloads Shared Function GetRestoreFormatText(ByVal nText As String, _
                                       ByVal nFormat As String, _
                                       ByVal uType As EnumAvailableType, _
                                       ByVal iMaxLength As Integer) As String

        ' 未設定の時は、そのままのテキストを返してください
        If nFormat = "" Then Return nText

        Select Case uType
            Case EnumAvailableType.Number
                ' 現在ではEnumAvailableType.Numberを直接使用していないため、
                ' 下記の定義は本当はありえないが既存プロパティに残すために
                ' コードは記述しておく。
                If nText = "" Then
                Else
                    Return ToDouble(nText).ToString(nFormat)
                End If

            Case EnumAvailableType.UInt
                Return ToDouble(nText).ToString(nFormat)

            Case EnumAvailableType.Int
                ' Minusではない数値がMaxLength上限の桁数を超える場合の対象。
                nText = ToDouble(nText).ToString()
                ' A positive result longer than MaxLength loses its first digit: with MaxLength 5,
                ' "123456" becomes "23456" and is shown as "23,456". A negative number is left
                ' whole.
                If iMaxLength < nText.Length Then
                    If nText.Substring(0, 1) <> "-" Then
                        nText = nText.Substring(1)
                    End If
                End If

                Return ToDouble(nText).ToString(nFormat)

            Case EnumAvailableType.UValue, EnumAvailableType.Value
                Return ToDouble(nText).ToString(nFormat)

            Case EnumAvailableType.Date
                ' Formatにしたがって入力値を修正
                Dim nDateText As String = GetRightDate(GetFixedDate(nText))
                ' For "3/5", GetFixedDate gives the current year followed by "0305", GetRightDate
                ' inserts the slashes, and IsDate accepts the result; "2/30" fails IsDate and is
                ' returned as typed.
                If IsDate(nDateText) = True Then
                    Dim nDate As DateTime = DateTime.Parse(nDateText)
                    Return nDate.ToString(nFormat)
                Else
                    Return nText
                End If

            Case Else
                Return ToDouble(nText).ToString(nFormat)
        End Select
    End Function

    ' フォーカスを得た場合に再フォーマットされていたデータを
    ' 最も単純なデータに戻す
    Private Shared Function GetReleaseFormatText(ByVal nText As String, _
                                       ByVal nFormat As String, _
                                       ByVal uType As EnumAvailableType) As String
        ' Reverses GetRestoreFormatText for editing: numbers lose grouping and padding, dates lose
        ' their slashes, and other types come back unchanged.
        Select Case uType
            Case EnumAvailableType.UInt, EnumAvailableType.Int
                ' The "#" format writes no digits for zero, so 0 becomes "" and "1,234" becomes
                ' "1234".
                Return ToDouble(nText).ToString("#")
            Case EnumAvailableType.UValue, EnumAvailableType.Value
                Dim iVal As Double = ToDouble(nText)
                ' A zero value is cleared for editing; other values keep up to six decimals, e.g.
                ' 1234.5 gives "1234.5".
                If iVal = 0 Then
                    Return ""
                Else
                    ' A Format that starts with "." suppresses the leading zero, so 0.5 gives ".5"
                    ' instead of "0.5".
                    If nFormat <> "" AndAlso nFormat(0) = "."c Then
                        Return iVal.ToString(".######")
                    Else
                        Return iVal.ToString("0.######")
                    End If
                End If
            Case EnumAvailableType.Date
                ' "yyyy/MM/dd" text becomes eight digits, which the length-8 case of GetRightDate
                ' splits apart again on Leave.
                Return nText.Replace("/", "")
            Case Else
                Return nText
        End Select
    End Function


    ''' <summary>
    ''' Parses the longest leading run of digits and commas, with a sign allowed only at position 0
    ''' and at most one dot. After the loop the counter is that prefix's length, so "1,234.5kg"
    ''' yields 1234.5 and "12-3" yields 12. With no prefix, as for "" or "abc", or an unparsable one
    ''' such as a lone "-", the result is 0.
    ''' </summary>
    Private Shared Function ToDouble(ByVal nString As String) As Double
        Dim bDot As Boolean, iDoublePoint As Integer, iresult As Double

        For iDoublePoint = 0 To nString.Length - 1
            Select Case nString(iDoublePoint)
                Case "0"c To "9"c, ","c
                    ' 整数値はすべて
                Case "-"c, "+"c
                    If iDoublePoint > 0 Then Exit For
                Case "."c
                    If bDot Then
                        Exit For
                    Else
                        bDot = True
                    End If
                Case Else
                    Exit For
            End Select
        Next

        If iDoublePoint > 0 Then
            If Double.TryParse(nString.Substring(0, iDoublePoint), _
               System.Globalization.NumberStyles.Any, _
               Nothing, iresult) = True Then
                Return Double.Parse(nString.Substring(0, iDoublePoint))
            Else
                Return Nothing
            End If
        End If
    End Function

    ' 日付入力でスラッシュより前がない場合の処理を行う
    Private Shared Function GetFixedDate(ByVal nDate As String) As String
        ' Expands slash-separated input into digits only. "M/d" becomes the current four-digit
        ' year plus a two-digit month and day. "y/M/d" fills missing year digits from the left of
        ' the current year, e.g. "5/3/1" takes its first three digits. Other shapes are returned
        ' unchanged.
        Dim iParts() As String
        Dim iYear As String = DateTime.Today.ToString("yyyy/MM/dd")
        iYear = iYear.Substring(0, 4)
        iParts = nDate.Split(New Char() {"/"c})
        Select Case iParts.Length
            Case 2
                nDate = iYear & iParts(0).PadLeft(2, "0"c) & iParts(1).PadLeft(2, "0"c)
            Case 3
                nDate = iYear.Substring(0, Math.Max(0, 4 - iParts(0).Length)) & iParts(0) _
                    & iParts(1).PadLeft(2, "0"c) & iParts(2).PadLeft(2, "0"c)
        End Select
        Return nDate
    End Function

    ' 日付として妥当かを調査する
    Private Shared Function GetRightDate(ByVal nDate As String) As String
        ' Inserts slashes according to the length of a digit string. Eight digits split as
        ' yyyyMMdd, and shorter strings borrow leading digits of the current year. Two or fewer
        ' digits count as a day in the current month, e.g. "415" gives current year "/04/15" and
        ' "7" gives current year and month "/07".
        Dim iYear As String = DateTime.Today.ToString("yyyyMMdd")
        Dim iMonth As String
        iYear = iYear.Substring(0, 4)
        iMonth = DateTime.Today.ToString("yyyyMMdd")
        iMonth = iMonth.Substring(4, 2)

        ' Check and rebulid
        Select Case nDate.Length
            Case 8
                nDate = nDate.Substring(0, 4) & "/" & nDate.Substring(4, 2) & "/" & nDate.Substring(6)
            Case 7
                nDate = iYear.Substring(0, 1) & nDate.Substring(0, 3) & "/" & nDate.Substring(3, 2) & "/" & nDate.Substring(5)
            Case 6
                nDate = iYear.Substring(0, 2) & nDate.Substring(0, 2) & "/" & nDate.Substring(2, 2) & "/" & nDate.Substring(4)
            Case 5
                nDate = iYear.Substring(0, 3) & nDate.Substring(0, 1) & "/" & nDate.Substring(1, 2) & "/" & nDate.Substring(3)
            Case 4
                nDate = iYear & "/" & nDate.Substring(0, 2) & "/" & nDate.Substring(2)
            Case 3
                nDate = iYear & "/0" & nDate.Substring(0, 1) & "/" & nDate.Substring(1)
            Case 2
                nDate = iYear & "/" & iMonth & "/" & nDate
            Case 1
                nDate = iYear & "/" & iMonth & "/0" & nDate
        End Select
        Return nDate
    End Function

    ' Check Right date
    Private Shared Function IsDate(ByVal nDate As String) As Boolean
        ' Accepts only text shaped as "yyyy/MM/dd": exactly 10 characters including a slash, with
        ' year, month and day read at the fixed positions 0, 5 and 8.
        If nDate Is Nothing Then Return False
        If nDate.IndexOf("/"c) < 0 Then Return False
        If nDate.Length <> 10 Then Return False

        Dim nYear As String = nDate.Substring(0, 4)
        Dim nMonth As String = nDate.Substring(5, 2)
        Dim nDay As String = nDate.Substring(8, 2)

        If IsNumeric(nYear) = True AndAlso IsNumeric(nMonth) _
        AndAlso IsNumeric(nDay) = True Then
            Dim uYear As Integer = Integer.Parse(nYear)
            Dim iMonth As Integer = Integer.Parse(nMonth)
            Dim iDay As Integer = Integer.Parse(nDay)

            ' Check Day Range
            If uYear > DateTime.MaxValue.Year OrElse uYear < DateTime.MinValue.Year _
            OrElse iMonth > DateTime.MaxValue.Month OrElse iMonth < DateTime.MinValue.Month _
            OrElse iDay > DateTime.MaxValue.Day OrElse iDay < DateTime.MinValue.Day Then
                ' These bounds come from DateTime.MinValue and MaxValue and reduce to year 1 to
                ' 9999, month 1 to 12 and day 1 to 31; per-month limits, including leap-year
                ' February, follow.
                Return False
            End If

            ' Check Max Date Actual Day
            Select Case iMonth
                Case 4, 6, 9, 11
                    If iDay > 30 Then Return False
                Case 2
                    If DateTime.IsLeapYear(uYear) = True Then
                        If iDay > 29 Then Return False
                    Else
                        If iDay > 28 Then Return False
                    End If
            End Select
        Else
            Return False
        End If

        Return True
    End Function

    ' 許可されていない文字を削除する
    Private Shared Function GetDeleteNotPermString(ByVal nText As String, ByVal nPerm As String, _
                           ByVal uType As EnumAvailableType) As String

        If nText = "" Then Return nText

        Dim iLoop As Integer

        ' None passes the text unchanged, and FullChar is widened without filtering. UserDefine is
        ' filtered without conversion, and every other type is converted to half-width katakana
        ' before filtering.
        Select Case uType
            Case EnumAvailableType.None
                Return nText
            Case EnumAvailableType.UserDefine
            Case EnumAvailableType.FullChar
                Return StrConv(nText, VbStrConv.Wide, 0).Replace("\"c, "￥"c)
            Case Else
                ' Converting to katakana before narrowing turns typed hiragana into half-width
                ' katakana, which HalfKana then keeps and the numeric types remove.
                nText = StrConv(nText, VbStrConv.Katakana, 0)
                nText = StrConv(nText, VbStrConv.Narrow, 0)
        End Select

        ' The index advances only when a character is kept, because Remove shifts the next
        ' character into the current position; "1a2" with Perm "0123456789" gives "12".
        While iLoop < nText.Length
            If nPerm.IndexOf(nText(iLoop)) < 0 Then
                nText = nText.Remove(iLoop, 1)
            Else
                iLoop += 1
            End If
        End While

        Return nText
    End Function

    ' Get Perm string
    Private Shared Function GetPermString(ByVal uPermType As EnumAvailableType) As String
        ' Maps each input type to its allowed-character string; HalfChar is the HalfKana set
        ' followed by the HalfRoma set. None and FullChar return "" because GetDeleteNotPermString
        ' never filters those types.
        Select Case uPermType
            Case EnumAvailableType.None
                Return ""

            Case EnumAvailableType.Number
                Return "0123456789"

            Case EnumAvailableType.UInt
                Return "0123456789,"

            Case EnumAvailableType.Int
                Return "0123456789,+-"

            Case EnumAvailableType.UValue
                Return "0123456789,."

            Case EnumAvailableType.Value
                Return "0123456789,.+-"

            Case EnumAvailableType.HalfKana
                Return " ｡｢｣､･ｦｧｨｩｪｫｬｭｮｯｰｱｲｳｴｵｶｷｸｹｺｻｼｽｾｿﾀﾁﾂﾃﾄﾅﾆﾇﾈﾉﾊﾋﾌﾍﾎﾏﾐﾑﾒﾓﾔﾕﾖﾗﾘﾙﾚﾛﾜﾝﾞﾟ"

            Case EnumAvailableType.HalfRoma
                Return " !""#$%&'()*+,-./0123456789:;<=>?@ABCDEFGHIJKLMNOPQRSTUVWXYZ[\]^_`abcdefghijklmnopqrstuvwxyz{|}~"

            Case EnumAvailableType.HalfChar
                Return " ｡｢｣､･ｦｧｨｩｪｫｬｭｮｯｰｱｲｳｴｵｶｷｸｹｺｻｼｽｾｿﾀﾁﾂﾃﾄﾅﾆﾇﾈﾉﾊﾋﾌﾍﾎﾏﾐﾑﾒﾓﾔﾕﾖﾗﾘﾙﾚﾛﾜﾝﾞﾟ !""#$%&'()*+,-./0123456789:;<=>?@ABCDEFGHIJKLMNOPQRSTUVWXYZ[\]^_`abcdefghijklmnopqrstuvwxyz{|}~"

            Case EnumAvailableType.FullChar
                Return ""

            Case EnumAvailableType.Date
                Return "0123456789/"

            Case EnumAvailableType.UserDefine
                ' Until PermDefine is set, no character is allowed, as in the designer.
                Return ""
        End Select
    End Function

    ' AvailableType Definition
    Public Enum EnumAvailableType As Byte

        ' 入力文字を無効にする。
        None = &H0&

        ' "0～9"
        Number = &H1&

        ' "0～9", "," (プラスの整数値)
        UInt = &H2&

        ' "0～9", "," ,"+", "-" (整数値)
        Int = &H4&

        ' "0～9",".", "," (プラスの実数値)
        UValue = &H8&

        ' "0～9",".", "," ,"+", "-" (実数値)
        Value = &H10&

        ' "半角カナ:ｱ～ﾝﾞﾟ)
        HalfKana = &H20&

        ' "半角ローマ字:A～Z,a～z"
        HalfRoma = &H40&

        ' "半角文字:", 半角ローマ字, 0～9, 半角カナ
        HalfChar = &H60&

        ' "全角文字"
        FullChar = &H80&

        ' "日付:YYYYMMDD, "/"
        [Date] = &HA0&

        ' ユーザ定義:PermDefineで指定した文字
        UserDefine = &HFF&
    End Enum
End Class
