''' <summary>
''' Reads a settings file of label=value lines.
''' </summary>
Public Class FileToList
    Public Event MyReturn(ByVal lab As String, ByVal re As String)
    Dim FilePath As String

    Public Sub New(ByVal path As String)
        FilePath = path
    End Sub

    ''' <summary>
    ''' Raises MyReturn for each line, split at its first "="; a missing file raises nothing.
    ''' </summary>
    Public Sub GetList()
        If Not IO.File.Exists(FilePath) Then Exit Sub
        For Each line As String In IO.File.ReadAllLines(FilePath)
            Dim i As Integer = line.IndexOf("=")
            If i > 0 Then RaiseEvent MyReturn(line.Substring(0, i), line.Substring(i + 1))
        Next
    End Sub
End Class
