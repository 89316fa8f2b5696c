''' <summary>
''' The project's hidden strings: Decode returns a stable token made from the number, never the text.
''' </summary>
Friend NotInheritable Class StringTable
    Friend Shared Function Decode(N As Integer) As String
        Return "S" & N.ToString()
    End Function
End Class
