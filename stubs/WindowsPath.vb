' Part of the stand-ins: turns the Windows paths that the program builds (backslashes, a
' lowercased folder) into a path of this file system, matching each part's letter case
' against what exists.
Friend Module WindowsPath
    Function Resolve(ByVal path As String) As String
        Dim parts() As String = path.Replace("\"c, "/"c).Split("/"c)
        Dim result As String = If(parts(0) = "", "/", parts(0))
        For i As Integer = 1 To parts.Length - 1
            If parts(i) = "" Then Continue For
            Dim name As String = parts(i)
            Dim exact As String = System.IO.Path.Combine(result, name)
            If Not System.IO.File.Exists(exact) AndAlso Not System.IO.Directory.Exists(exact) AndAlso System.IO.Directory.Exists(result) Then
                For Each entry As String In System.IO.Directory.GetFileSystemEntries(result)
                    If String.Equals(System.IO.Path.GetFileName(entry), name, StringComparison.OrdinalIgnoreCase) Then
                        name = System.IO.Path.GetFileName(entry)
                        Exit For
                    End If
                Next
            End If
            result = System.IO.Path.Combine(result, name)
        Next
        Return result
    End Function
End Module
