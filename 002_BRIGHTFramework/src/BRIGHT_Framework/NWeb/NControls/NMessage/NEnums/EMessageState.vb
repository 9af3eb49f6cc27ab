Namespace BRIGHT_Framework.NWeb.NControls.NMessage.NEnums
  ''' <summary>
  ''' NOTSET at 0 is what an unassigned state holds.
  ''' </summary>
  Public Enum EMessageState
    NOTSET
    OK
    YES
    NO
  End Enum
End Namespace
