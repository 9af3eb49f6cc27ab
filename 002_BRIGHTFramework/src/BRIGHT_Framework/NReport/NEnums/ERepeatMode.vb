Namespace BRIGHT_Framework.NReport.NEnums
  ''' <summary>
  ''' Held by IControl.pRepeatMode; NOTSET at 0 is what an unset value holds.
  ''' </summary>
  Public Enum ERepeatMode
    NOTSET
    FIRST
    LAST
    ALL
  End Enum
End Namespace
