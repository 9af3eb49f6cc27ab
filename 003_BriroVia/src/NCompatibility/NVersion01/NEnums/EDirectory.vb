Namespace NCompatibility.NVersion01.NEnums
''' <summary>
''' SEND is the folder the server hands to clients, RECEIVE the one clients upload into.
''' </summary>
Public Enum EDirectory
    SEND
    RECEIVE
End Enum
End Namespace
