Imports System.ServiceModel

Namespace NCompatibility.NVersion02.NBasic.NSetup
    ''' <summary>
    ''' Contract of the service at /Basic/Setup: restart, hosting port and the two IO folders.
    ''' </summary>
    <ServiceContract()>
    Public Interface IService
        <OperationContract()>
        Function mRestart() As Boolean
        <OperationContract()>
        Function mGetPort() As Integer
        <OperationContract()>
        Function mSetPort(ByVal iPort As Integer) As Boolean
        <OperationContract()>
        Function mGetIOPath(ByVal iDirectory As NIO.NEnums.EDirectory) As String
        <OperationContract()>
        Function mSetIOPath(ByVal iDirectory As NIO.NEnums.EDirectory, ByVal iPath As String) As Boolean
    End Interface
End Namespace
