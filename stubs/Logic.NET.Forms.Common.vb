' Stand-in for the host's Logic.NET.Forms.Common library: the user's access rights. This stand-in
' grants every right, so no list is restricted.
Namespace Logic.NET.Forms.Common

    Public Class ClassAccessRights
        Public Enum Access_Rights
            BILL_SERIES
        End Enum

        ''' <summary>
        ''' The codes the user may use, as a SQL list; empty for no restriction.
        ''' </summary>
        Public Function GetAccessSQL(ByVal paraRight As Access_Rights) As String
            Return ""
        End Function
    End Class

End Namespace
