' Stand-in for the Jvrvw82 document viewer (a COM control, not here): it reads the plain-text
' document that the report stand-in writes, pages separated by form feeds, and shows one page.
' PrintDialog writes pages MinPage to MaxPage, Copies times, to standard output.
Imports Jvrvw82Lib

<System.Runtime.InteropServices.ProgId("Jvrvw82Lib.Jvrvw82Ctrl")>
Public Class Jvrvw82Viewer
    Inherits Control
    Implements IJvrvw82Ctrl, IJvrvw82CtrlEvents_Event

    Private _pages() As String = {}
    Private _fileName As String
    Private _toolBar As Integer
    Private ReadOnly _text As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill}
    Private ReadOnly _bar As New ToolStrip With {.Visible = False}

    Public Event Change As IJvrvw82CtrlEvents_ChangeEventHandler Implements IJvrvw82CtrlEvents_Event.Change

    Public Sub New()
        _bar.Items.Add("<", Nothing, Sub() PrevPage())
        _bar.Items.Add(">", Nothing, Sub() NextPage())
        Controls.Add(_text)
        Controls.Add(_bar)
    End Sub

    Public Property FileName As String Implements IJvrvw82Ctrl.FileName
        Get
            Return _fileName
        End Get
        Set(ByVal value As String)
            _fileName = value
            _pages = System.IO.File.ReadAllText(WindowsPath.Resolve(value)).Split(vbFormFeed(0))
        End Set
    End Property

    Public Property Page As Integer Implements IJvrvw82Ctrl.Page
    Public Property MinPage As Integer Implements IJvrvw82Ctrl.MinPage
    Public Property MaxPage As Integer Implements IJvrvw82Ctrl.MaxPage
    Public Property Copies As Integer Implements IJvrvw82Ctrl.Copies

    ' A nonzero value shows the page buttons.
    Public Property ToolBar As Integer Implements IJvrvw82Ctrl.ToolBar
        Get
            Return _toolBar
        End Get
        Set(ByVal value As Integer)
            _toolBar = value
            _bar.Visible = value <> 0
        End Set
    End Property

    Public ReadOnly Property PageCount As Integer Implements IJvrvw82Ctrl.PageCount
        Get
            Return _pages.Length
        End Get
    End Property

    ''' <summary>
    ''' On this type, Show only puts page Page into the text box, so Page must lie from 1 to
    ''' PageCount, and visibility is left alone; Control.Show, reached through a Control reference,
    ''' makes the control visible instead.
    ''' </summary>
    Public Shadows Sub Show() Implements IJvrvw82Ctrl.Show
        _text.Text = _pages(Page - 1).Replace(vbLf, vbCrLf)
    End Sub

    Public Sub NextPage() Implements IJvrvw82Ctrl.NextPage
        If Page < PageCount Then MovePage(Page + 1)
    End Sub

    Public Sub PrevPage() Implements IJvrvw82Ctrl.PrevPage
        If Page > 1 Then MovePage(Page - 1)
    End Sub

    Private Sub MovePage(ByVal number As Integer)
        Page = number
        Show()
        RaiseEvent Change()
    End Sub

    Public Sub PrintDialog() Implements IJvrvw82Ctrl.PrintDialog
        PrintOut()
    End Sub

    Public Sub PrintOut() Implements IJvrvw82Ctrl.PrintOut
        Dim printed As New List(Of String)
        For copy As Integer = 1 To Copies
            For number As Integer = MinPage To MaxPage
                printed.Add(_pages(number - 1))
            Next
        Next
        Console.Out.Write(String.Join(vbFormFeed, printed))
    End Sub

    Public Sub PageCopy() Implements IJvrvw82Ctrl.PageCopy
        Clipboard.SetText(_pages(Page - 1))
    End Sub

    Public Sub SaveFile() Implements IJvrvw82Ctrl.SaveFile
        Throw New NotSupportedException()
    End Sub

    Public Sub ShowFileDialog(ByVal mode As Integer) Implements IJvrvw82Ctrl.ShowFileDialog
        Throw New NotSupportedException()
    End Sub

    Public Function get_FieldData(ByVal FieldName As String) As String Implements IJvrvw82Ctrl.get_FieldData
        Throw New NotSupportedException()
    End Function

    Public Sub set_FieldData(ByVal FieldName As String, ByVal pVal As String) Implements IJvrvw82Ctrl.set_FieldData
        Throw New NotSupportedException()
    End Sub
End Class
