' Stand-in for DAO (the Jet/ACE database engine's automation interface), written from the program's calls.
Namespace DAO
    Public Class DBEngine
    End Class
End Namespace
