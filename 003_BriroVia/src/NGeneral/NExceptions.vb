Namespace NGeneral.NExceptions
    ''' <summary>
    ''' Base of the exceptions the handlers throw; each one words its own message, which becomes
    ''' the message of the FAILED response.
    ''' </summary>
    Public MustInherit Class GeneralException
        Inherits Exception

        Protected MustOverride Function mGetMessage() As String

        ''' <summary>
        ''' Overriding Message instead of passing text to the Exception constructor builds the text
        ''' from the subclass fields each time it is read.
        ''' </summary>
        Public Overrides ReadOnly Property Message As String
            Get
                Return mGetMessage()
            End Get
        End Property
    End Class

    Public Class InvalidSessionGUID
        Inherits GeneralException

        Private _sessionGuid As String

        ''' <summary>
        ''' Protected Friend keeps construction to this assembly and to subclasses; a Nothing GUID
        ''' yields a message that ends after the colon, since &amp; treats Nothing as an empty
        ''' string.
        ''' </summary>
        Protected Friend Sub New(iSessionGuid As String)
            Me._sessionGuid = iSessionGuid
        End Sub

        Protected Overrides Function mGetMessage() As String
            Return "Invalid session-GUID: " & Me._sessionGuid
        End Function
    End Class

    Public Class RequiredInputException
        Inherits GeneralException

        Private _field As String

        ''' <summary>
        ''' Handler.mValidateRequired passes the property name taken from its lambda, giving for
        ''' example "Required input missing: pSessionGUID".
        ''' </summary>
        Protected Friend Sub New(iField As String)
            Me._field = iField
        End Sub

        Protected Overrides Function mGetMessage() As String
            Return "Required input missing: " & Me._field
        End Function
    End Class
End Namespace
