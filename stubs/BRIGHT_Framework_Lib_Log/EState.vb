' Part of the stand-in for BRIGHT_Framework_Lib_Log: every state spelling the callers use
' (Visual Basic names are case-insensitive, so ERROR, Error and Err need one member each spelling).
Namespace NEnums
    Public Enum EState
        Info
        Different
        Warn
        WARNING
        vWarning
        ERR
        [ERROR]
        LS_Error
        Fout
        KO
        FAIL
        FAILED
        Failure
        FAILURE_SYSTEM
        DANGER
        Critical
        Crashed
        Exception
        Exeption
        FATAL_EXCEPTION
    End Enum
End Namespace
