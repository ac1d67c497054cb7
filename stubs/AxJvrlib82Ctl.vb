' Stand-in for the report ActiveX control (AxJVRLIB82Lib.AxJvrlib82Ctl), which needs COM and a
' report renderer that are not here. It keeps the properties it is given and builds a plain-text
' document: one page per DrawForm, with its PageNo (the form number) and the fields set on it.
' It needs no layout file (FormName). End writes the document for OutDevice 5 to ImageFileName
' and for 2 (printer) to standard output; for 9 it keeps it until SaveFile writes OutFileName.
Namespace AxJVRLIB82Lib

    Public Class AxJvrlib82Ctl
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Private _pages As List(Of String)
        Private _fields As New List(Of String)
        Private _document As String

        Public Property OcxState As AxHost.State
        Public Property OutDevice As Integer
        Public Property PageNo As Integer
        Public Property PageKey As String
        Public Property FormScale As Integer
        Public Property LeftMargin As Integer
        Public Property TopMargin As Integer
        Public Property ColorMode As Integer
        Public Property CharOverFlow As Integer
        Public Property NumOverFlow As String
        Public Property FormPath As String
        Public Property ImagePath As String
        Public Property DrawFormMode As Integer
        Public Property ImageFileName As String
        Public Property OutFileName As String
        Public Property GridSeparator As String
        Public Property PrinterName As String
        Public Property SetPrinter As Integer
        Public Property FormName As String
        Public Property ImageWidth As Integer
        Public Property ImageHeight As Integer
        Public Property PrinterDevMode As String

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public Sub Start()
            _pages = New List(Of String)
            _fields.Clear()
        End Sub

        Public Sub SetFieldText(ByVal name As String, ByVal value As String)
            _fields.Add(name & "=" & value)
        End Sub

        Public Sub SetFieldGrid(ByVal name As String, ByVal row As Integer, ByVal value As String)
            _fields.Add(name & "(" & row & ")=" & value)
        End Sub

        Public Sub DrawForm()
            _pages.Add("#PAGE " & (_pages.Count + 1) & " FORM " & PageNo & vbLf & String.Join(vbLf, _fields) & vbLf)
        End Sub

        Public Sub NewPage()
            _fields.Clear()
        End Sub

        Public Sub [End]()
            _document = String.Join(vbFormFeed, _pages)
            _pages = Nothing
            Select Case OutDevice
                Case 5
                    System.IO.File.WriteAllText(WindowsPath.Resolve(ImageFileName), _document)
                Case 2
                    Console.Out.Write(_document)
            End Select
        End Sub

        Public Sub Abort()
            _pages = Nothing
            _document = Nothing
        End Sub

        Public Sub SaveFile()
            System.IO.File.WriteAllText(WindowsPath.Resolve(OutFileName), _document)
        End Sub
    End Class

End Namespace
