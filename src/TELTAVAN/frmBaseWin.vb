''' <summary>
''' Declares a public class that adds no members, state or behavior.
''' </summary>
Public Class frmBaseWin

End Class
