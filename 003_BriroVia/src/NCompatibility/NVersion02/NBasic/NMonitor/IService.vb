Imports System.ServiceModel

Namespace NCompatibility.NVersion02.NBasic.NMonitor
    ''' <summary>
    ''' Contract of the duplex service at /Basic/Monitor: clients register their callback channel
    ''' and are then notified of each log item.
    ''' </summary>
    <ServiceContract(CallbackContract:=GetType(NInterfaces.IClient))>
    Public Interface IService
        <OperationContract()>
        Function mRegister() As Boolean
        <OperationContract()>
        Function mUnRegister() As Boolean
    End Interface
End Namespace
