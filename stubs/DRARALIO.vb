' Stand-in for the host's sign-in and rights (TORTERIO.BLL.DRARALIO). The host part signs a user
' in and grants rights by name; nothing is granted by default.
Namespace BLL.DRARALIO

    Public Class DRARALIOUser
        Public Property ID As Integer
        Public Property Name As String
    End Class

    Public Class DRARALIOSecurityPolicy
        Public Property AllowRead As Boolean
    End Class

    Public Class DRARALIOSecurityProvider
        Public Shared Property CurrentUser As DRARALIOUser

        ''' <summary>The names of the policies granted to the signed-in user.</summary>
        Public Shared ReadOnly Property GrantedRights As New HashSet(Of String)

        Public Shared Function GetInheritedSecPolicy(name As String) As DRARALIOSecurityPolicy
            Return New DRARALIOSecurityPolicy With {.AllowRead = CurrentUser IsNot Nothing AndAlso GrantedRights.Contains(name)}
        End Function
    End Class

End Namespace
