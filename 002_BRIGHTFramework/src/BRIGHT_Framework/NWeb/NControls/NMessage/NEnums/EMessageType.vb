Namespace BRIGHT_Framework.NWeb.NControls.NMessage.NEnums
  ''' <summary>
  ''' NOTSET at 0 is the default before a type is chosen.
  ''' </summary>
  Public Enum EMessageType
    NOTSET
    CONFIRM
    FAILED
    INFORMATION
    WARNING
  End Enum
End Namespace
