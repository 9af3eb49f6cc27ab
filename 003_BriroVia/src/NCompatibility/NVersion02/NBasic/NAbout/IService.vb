Imports System.ServiceModel

Namespace NCompatibility.NVersion02.NBasic.NAbout
    ''' <summary>
    ''' Contract of the service at /Basic/About.
    ''' </summary>
    <ServiceContract()>
    Public Interface IService
        <OperationContract()>
        Function mGetVersion() As String
    End Interface
End Namespace
