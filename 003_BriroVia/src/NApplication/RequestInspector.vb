' Inspects each incoming SOAP call: it rewrites the request body with its child elements in a
' fixed order and keeps the request and reply text. It hands itself to a new RequestInfo, so the
' exchange can be written to disk when the reply is sent. As an endpoint behavior it attaches one
' RequestInspector to the dispatcher, which then calls AfterReceiveRequest and later
' BeforeSendReply for each message.
Imports BriroVia.NApplication
Imports BRIGHT_Framework_Lib_Log
Imports System.ServiceModel.Channels
Imports System.ServiceModel.Description
Imports System.ServiceModel.Dispatcher
Imports System.Xml.Linq

Namespace NApplication
Public Class RequestInspector
    Implements IDispatchMessageInspector, IEndpointBehavior

    Private _Request As String
    Private _Response As String

    Public Function AfterReceiveRequest(ByRef iRequest As System.ServiceModel.Channels.Message, iChannel As System.ServiceModel.IClientChannel, iInstanceContext As System.ServiceModel.InstanceContext) As Object Implements System.ServiceModel.Dispatcher.IDispatchMessageInspector.AfterReceiveRequest
        ' Reading the body consumes the message, which is why a new message is built below instead
        ' of passing the original on.
        Dim lDocument As XElement = iRequest.GetBody(Of XElement)()
        'Re-organize
        Dim lReorganized As XElement = mOrder(lDocument)
        ' The new message keeps the original's headers and properties, so its action still selects the operation.
        Dim lOriginal As System.ServiceModel.Channels.Message = iRequest
        iRequest = System.ServiceModel.Channels.Message.CreateMessage(iRequest.Version, Nothing, lReorganized)
        iRequest.Headers.CopyHeadersFrom(lOriginal)
        iRequest.Properties.CopyProperties(lOriginal.Properties)
        'Keep request
        _Request = iRequest.ToString()
        'Keep details in memory
        Memory.pRequestInfo = New RequestInfo(Me)
        Return Nothing
    End Function

    Public Sub BeforeSendReply(ByRef iReply As System.ServiceModel.Channels.Message, iCorrelationState As Object) Implements System.ServiceModel.Dispatcher.IDispatchMessageInspector.BeforeSendReply
        'Keep response
        _Response = iReply.ToString()
        'Save details
        Try
            Memory.pRequestInfo.mSaveDetails()
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Error, ex)
        End Try
    End Sub

    Public Sub Validate(iEndpoint As System.ServiceModel.Description.ServiceEndpoint) Implements System.ServiceModel.Description.IEndpointBehavior.Validate
        'Do nothing
    End Sub

    Public Sub AddBindingParameters(iEndpoint As System.ServiceModel.Description.ServiceEndpoint, iBindingParameters As System.ServiceModel.Channels.BindingParameterCollection) Implements System.ServiceModel.Description.IEndpointBehavior.AddBindingParameters
        'Do nothing
    End Sub

    ''' <summary>
    ''' Adds a separate new inspector rather than this instance, and only when none is attached yet,
    ''' so applying the behavior twice does not capture and save each request twice.
    ''' </summary>
    Public Sub ApplyDispatchBehavior(iEndpoint As System.ServiceModel.Description.ServiceEndpoint, iEndpointDispatcher As System.ServiceModel.Dispatcher.EndpointDispatcher) Implements System.ServiceModel.Description.IEndpointBehavior.ApplyDispatchBehavior
        'Check if there is already any request inspector attached
        Dim lFirstOrDefault As RequestInspector = CType(iEndpointDispatcher.DispatchRuntime.MessageInspectors _
            .Where(Function(qInspector)
                       Return TypeOf qInspector Is RequestInspector
                   End Function) _
            .Select(Function(qInspector)
                        Return qInspector
                    End Function).FirstOrDefault(), RequestInspector)
        If lFirstOrDefault Is Nothing Then
            iEndpointDispatcher.DispatchRuntime.MessageInspectors.Add(New RequestInspector())
        End If
    End Sub

    Public Sub ApplyClientBehavior(iEndpoint As System.ServiceModel.Description.ServiceEndpoint, iClientRuntime As System.ServiceModel.Dispatcher.ClientRuntime) Implements System.ServiceModel.Description.IEndpointBehavior.ApplyClientBehavior
        'Do nothing
    End Sub

    ''' <summary>
    ''' Returns a deep copy with children sorted at every level: those whose namespace ends with the
    ''' namespace of NGeneral.NModels.Request come first, and each group is ordered by local name.
    ''' For example, children c and a from another namespace and b from that namespace become b, a,
    ''' c. An element without child elements comes back as an unchanged copy.
    ''' </summary>
    Private Function mOrder(ByVal iElement As XElement) As XElement
        Dim lReorganized As New XElement(iElement)
        Dim lChildren As IList(Of XElement) = lReorganized.Elements().ToList()
        If lChildren.Count > 0 Then
            For Each lChild As XElement In lChildren
                ' Only child elements are detached, so attributes and text nodes stay where they
                ' are, and the sorted elements are appended after them.
                lChild.Remove()
            Next
            For Each lChild As XElement In lChildren.OrderBy(Function(qChild) If(qChild.Name.NamespaceName.EndsWith(GetType(NGeneral.NModels.Request).Namespace), 0, 1)).ThenBy(Function(qChild) qChild.Name.LocalName) _
                .Select(Function(qChild) qChild).ToList()
                lReorganized.Add(mOrder(lChild))
            Next
        End If
        Return lReorganized
    End Function

    Public ReadOnly Property pRequest As String
        Get
            Return _Request
        End Get
    End Property

    Public ReadOnly Property pResponse As String
        Get
            Return _Response
        End Get
    End Property

End Class
End Namespace
