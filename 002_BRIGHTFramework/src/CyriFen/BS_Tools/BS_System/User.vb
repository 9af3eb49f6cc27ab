' Reports whether the current Windows identity is authenticated and a member of the built-in
' Administrators role.
Imports System.Security.Principal

Namespace BRIGHT_Framework.BS_Tools.BS_System
    Public Class User
        Public Shared Function mIsAdministrator() As Boolean
            Dim state As Boolean = False

            Dim user = WindowsIdentity.GetCurrent()
            Dim principal = New WindowsPrincipal(user)

            ' Both conditions must hold; an unauthenticated identity gives False.
            If user.IsAuthenticated AndAlso principal.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator) Then
                state = True
            End If

            Return state
        End Function

    End Class
End Namespace
