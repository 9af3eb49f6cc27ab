Namespace NCompatibility.NVersion02.NIO.NModels

    '''<summary>
    ''' Represents an object to be encrypted to send to the client.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/BRIGHT_Net_Service.Services.IO.Model")>
    Public Class MFile

        'Variables.
        Private _name As String = Nothing : Private _content As Byte() = Nothing

        '''<summary>
        ''' Represents an object to be encrypted to send to the client.
        '''</summary>
        Public Sub New()
        End Sub

        Public Sub New(ByVal iName As String, ByVal iContent As Byte())
            _name = iName : _content = iContent
        End Sub

#Region "Properties"

        <System.Runtime.Serialization.DataMemberAttribute()>
        Public Property pName() As String
            Get
                Return _name
            End Get
            Set(ByVal iValue As String)
                _name = iValue
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Public Property pContent() As Byte()
            Get
                Return _content
            End Get
            Set(ByVal iValue As Byte())
                _content = iValue
            End Set
        End Property
#End Region

    End Class

End Namespace
