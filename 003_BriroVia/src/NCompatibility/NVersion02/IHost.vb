Namespace NCompatibility.NVersion02
    ''' <summary>
    ''' A host of one of the second-generation services, started and stopped by Server.
    ''' </summary>
    Public Interface IHost
        Function mStart() As Boolean
        Function mStop() As Boolean
    End Interface
End Namespace
