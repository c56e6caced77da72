''' <summary>
''' Stand-in for the program's hidden string table: it returns the id as its text and holds no
''' table (the strings stay hidden).
''' </summary>
Friend Module ResourceLookup
    Public Function GetText(ByVal id As Integer) As String
        Return id.ToString()
    End Function
End Module
