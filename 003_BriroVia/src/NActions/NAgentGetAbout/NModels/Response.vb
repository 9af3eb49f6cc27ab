Imports BriroVia.NData.NModels
Imports BriroVia.NGeneral.NEnums
Imports System.Runtime.Serialization

Namespace NActions.NAgentGetAbout.NModels
    ''' <summary>
    ''' The explicit contract name separates this from the other classes named Response when
    ''' serialized.
    ''' </summary>
    <DataContract(Name:="AgentGetAbout_Response")>
    Public Class Response
        Inherits NGeneral.NModels.Response
        ''' <summary>
        ''' Serialized through pVersion, which carries the DataMember attribute.
        ''' </summary>
        Private _version As String

        <DataMember()>
        Public Property pVersion As String
            Get
                Return _version
            End Get
            Set(iVersion As String)
                _version = iVersion
            End Set
        End Property

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Sets the state to OK. The parameterless constructor leaves the version as Nothing.
        ''' </summary>
        Public Sub New(ByVal iVersion As String)
            ' Passes OK to the base Response; the parameterless constructor does not, so its state
            ' is whatever the base class sets by default.
            MyBase.New(EResponseState.OK)

            _version = iVersion
        End Sub
    End Class
End Namespace
