' Stand-in for the DAO database engine (COM, not to be had here). The program only creates
' a DBEngine and never uses it, so the class is empty.
Namespace DAO
    Public Class DBEngine
    End Class
End Namespace
