' Stand-in for the code's hidden strings: it decodes nothing and answers with a text
' made from the id alone.
Public Class CallerIntegrityGuard
    Public Shared Function bd(ByVal id As Integer) As String
        Return "#" & id
    End Function
End Class
