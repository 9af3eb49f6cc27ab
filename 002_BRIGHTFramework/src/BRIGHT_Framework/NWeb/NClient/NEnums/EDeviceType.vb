Namespace BRIGHT_Framework.NWeb.NClient.NEnums
  ''' <summary>
  ''' A separate type from NGeneral.EDeviceType, which has neither NOTSET nor TABLET.
  ''' </summary>
  Public Enum EDeviceType
    NOTSET
    DESKTOP
    TABLET
    PHONE
  End Enum
End Namespace
