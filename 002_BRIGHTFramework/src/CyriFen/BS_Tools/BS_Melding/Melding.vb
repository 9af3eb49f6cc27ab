' Carries one result message made of a GOED or FOUT type, a text and an optional exception, so a
' caller can hand back the outcome and its detail together. The class derives from
' MarshalByRefObject, so when an instance crosses an application domain boundary the receiver
' works through a proxy to this object rather than on a copy.
Namespace BRIGHT_Framework.BS_Tools.BS_Melding
    Public Class Melding
        Inherits MarshalByRefObject
        Private _type As EType
        Private _bericht As String
        Private _exception As Exception

        Public Sub New()

        End Sub

        ''' <summary>
        ''' The exception is optional and stays Nothing when it is omitted.
        ''' </summary>
        Public Sub New(iType As EType, iBericht As String, Optional iException As Exception = Nothing)
            pType = iType
            pBericht = iBericht
            pException = iException
        End Sub

        Public Property pType As EType
            Get
                Return _type
            End Get
            Set(iType As EType)
                _type = iType
            End Set
        End Property

        Public Property pBericht As String
            Get
                Return _bericht
            End Get
            Set(iBericht As String)
                _bericht = iBericht
            End Set
        End Property

        Public Property pException As Exception
            Get
                Return _exception
            End Get
            Set(iException As Exception)
                _exception = iException
            End Set
        End Property

        Public Enum EType
            GOED
            FOUT
        End Enum
    End Class
End Namespace
