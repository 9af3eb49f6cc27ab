Namespace BRIGHT_Framework.NDevice.NSounds.NEnums
  ''' <summary>
  ''' OK is value 0 and therefore the default sound.
  ''' </summary>
  Public Enum ESound
    OK
    WARNING
    FAILED
  End Enum
End Namespace
