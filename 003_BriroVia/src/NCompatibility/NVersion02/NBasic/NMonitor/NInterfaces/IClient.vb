Imports System.ServiceModel

Namespace NCompatibility.NVersion02.NBasic.NMonitor.NInterfaces
    ''' <summary>
    ''' Callback contract of a registered Monitor client.
    ''' </summary>
    Public Interface IClient
        <OperationContract()>
        Sub mNotify(ByVal iLogItem As LogItem)
    End Interface
End Namespace
