Namespace BRIGHT_Framework.NGeneral
  ''' <summary>
  ''' MOBILE is 0, while Settings.DEVICE fixes the value DESKTOP.
  ''' </summary>
  Public Enum EDeviceType
    MOBILE
    DESKTOP
  End Enum
End Namespace
