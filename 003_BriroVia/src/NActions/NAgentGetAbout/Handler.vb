' Answers the agent's about request with the version of the assembly that contains this handler;
' the request carries no data, so validation is empty.
Imports BriroVia.NData.NEnums
Imports BriroVia.NData.NModels
Imports BriroVia.NGeneral.NModels

Namespace NActions.NAgentGetAbout
    Public Class Handler
        Inherits NGeneral.NModels.Handler(Of NModels.Request, NModels.Response)

        Public Sub New(ByVal iIndex As Index)
            MyBase.New(iIndex, ERequestAction.AGENT_GETABOUT, True)
        End Sub

        Protected Overloads Overrides Function mGetResponse(iRequest As NGeneral.NModels.Request) As NGeneral.NModels.Response
            Call mValidate(iRequest)

            Dim lVersion As String = mGetVersion()

            Return New NModels.Response(lVersion)
        End Function

        Private Overloads Sub mValidate(ByVal iRequest As NModels.Request)
        End Sub

        Private Overloads Function mGetVersion() As String
            ' The version comes from the assembly that declares this handler's runtime type, and
            ' ToString gives its dotted form, for example 1.2.0.0.
            Return Me.GetType.Assembly.GetName.Version.ToString
        End Function
    End Class
End Namespace
