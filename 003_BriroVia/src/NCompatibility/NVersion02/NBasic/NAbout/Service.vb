Imports NFramework = BRIGHT_Framework_Lib_Log

Namespace NCompatibility.NVersion02.NBasic.NAbout
''' <summary>
''' Answers a version request by forwarding it to Index.mAgentGetAbout and returning pVersion.
''' </summary>
Public Class Service
    Implements IService


#Region "Attributes"

    Private _index As Index
    ''' <summary>
    ''' Cached for the life of this instance. The Host runs one instance, so all callers share this
    ''' session.
    ''' </summary>
    Private _sessionGUID As String

#End Region

#Region "Constructor"

    Public Sub New(
                  ByVal iIndex As Index
                  )

        Me._index = iIndex

    End Sub

#End Region

#Region "Methods"

    Public Function mGetVersion() As String Implements IService.mGetVersion

        Dim __return As String = Nothing

        Try

            Dim __request As New BriroVia.NActions.NAgentGetAbout.NModels.Request
            ' The legacy service has no credentials or session of its own: it asks Index with the
            ' configured credentials, in a session it opens once as client "Basic/About".
            __request.pCredentialsUsername = NApplication.Memory.pSettings.pHostingUsername
            __request.pCredentialsPassword = NApplication.Memory.pSettings.pHostingPassword
            ' The session is opened only on the first call. If mSessionOpen throws, the field
            ' stays Nothing and the next call tries again.
            If Me._sessionGUID Is Nothing Then
                Me._sessionGUID = Me._index.mSessionOpen(New BriroVia.NActions.NSessionOpen.NModels.Request With {.pCredentialsUsername = __request.pCredentialsUsername, .pCredentialsPassword = __request.pCredentialsPassword, .pClientProduct = "Basic/About", .pClientVersion = "2", .pClientDealer = "-", .pClientLicense = "-"}).pSessionGUID
            End If
            __request.pSessionGUID = Me._sessionGUID

            ' Any failure in the steps above is logged and Nothing is returned.
            __return = Me._index.mAgentGetAbout(__request).pVersion

        Catch e As Exception

            NFramework.Log.mWrite(NFramework.NEnums.EState.Crashed, e)

        End Try

        Return __return

    End Function


#End Region
End Class

End Namespace
