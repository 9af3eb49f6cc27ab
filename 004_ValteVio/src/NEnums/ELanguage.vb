Namespace NEnums
Public Enum ELanguage
    ''' <summary>
    ''' [DEFAULT] is bracketed because Default is a reserved word in Visual Basic.
    ''' </summary>
    [DEFAULT]
    NL
    EN
    DE
    FR
End Enum
End Namespace
