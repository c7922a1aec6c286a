' Stand-in for the host's Logic.NET.SearchForms library: the program only declares its account
' search.
Namespace Logic.NET.SearchForms

    Public Class ClassUIAccountSelection
    End Class

End Namespace
