Namespace BRIGHT_Framework.NControls.NBase.NEnums
  ''' <summary>
  ''' NOTSET comes first at 0, so it is the default.
  ''' </summary>
  Public Enum EAlignVertical
    NOTSET
    TOP
    MIDDLE
    BOTTOM
  End Enum
End Namespace
