' Represents one log entry that can be used across remoting boundaries. Every constructor stamps a
' new GUID and the local time. The exception and Melding constructors only build a message string
' and chain into the state-and-message constructor, so the fields are filled in one place. All
' fields are exposed as read/write properties.
Namespace NCompatibility.NVersion02
    Public Class LogItem
        Inherits MarshalByRefObject

#Region "Properties"
        Private _guid As String
        Private _dateTime As DateTime
        Private _application As String
        Private _state As EStates
        Private _message As String
        Private _object As String
#End Region

#Region "New"
        Sub New()
            _guid = Guid.NewGuid.ToString
            _dateTime = Now
        End Sub

        Sub New(iState As EStates, iMessage As String, Optional iObject As Object = Nothing)
            _guid = Guid.NewGuid.ToString
            _dateTime = Now
            ' Uses the assembly containing this class, not the caller's, so every entry built this
            ' way carries the same code base.
            _application = Reflection.Assembly.GetExecutingAssembly().GetName().CodeBase
            _state = iState
            _message = iMessage
            ' The object is kept only as its text; when none is passed, pObject stays Nothing.
            If Not iObject Is Nothing Then
                _object = iObject.ToString
            End If
        End Sub

        Sub New(iState As EStates, iException As Exception, Optional iObject As Object = Nothing)
            ' A Nothing exception gives a Nothing message rather than an error.
            Me.New(iState, If(iException Is Nothing, Nothing, iException.ToString), iObject)
        End Sub

        Sub New(iState As EStates, iMelding As BRIGHT_Framework.BS_Tools.BS_Melding.Melding, Optional iObject As Object = Nothing)
            ' The message is the type, " - ", the text, then a new line and the exception text
            ' only when one is attached; a Nothing iMelding throws here.
            Me.New(iState, iMelding.pType.ToString & " - " & iMelding.pBericht & If(iMelding.pException Is Nothing, "", vbNewLine & iMelding.pException.ToString), iObject)
        End Sub
#End Region

#Region "Methods"
        Public Overrides Function ToString() As String
            ' Day comes before month and the clock is 24-hour; state, application and object are
            ' left out.
            Return _dateTime.ToString("dd-MM-yyyy HH:mm:ss") & " - " & _message
        End Function
#End Region

#Region "Properties"
        Public Property pGUID() As String
            Get
                Return _guid
            End Get
            Set(ByVal value As String)
                _guid = value
            End Set
        End Property

        Public Property pDateTime() As DateTime
            Get
                Return _dateTime
            End Get
            Set(ByVal value As DateTime)
                _dateTime = value
            End Set
        End Property

        Public Property pApplication() As String
            Get
                Return _application
            End Get
            Set(ByVal value As String)
                _application = value
            End Set
        End Property

        Public Property pState() As EStates
            Get
                Return _state
            End Get
            Set(ByVal value As EStates)
                _state = value
            End Set
        End Property

        Public Property pMessage() As String
            Get
                Return _message
            End Get
            Set(ByVal value As String)
                _message = value
            End Set
        End Property

        Public Property pObject() As String
            Get
                Return _object
            End Get
            Set(ByVal value As String)
                _object = value
            End Set
        End Property
#End Region

#Region "Enums"
        ''' <summary>
        ''' Declared order makes OK the zero value, so an entry built with the parameterless
        ''' constructor reads as OK.
        ''' </summary>
        Public Enum EStates
            OK
            FAILED
            WARNING
        End Enum
#End Region

    End Class
End Namespace
