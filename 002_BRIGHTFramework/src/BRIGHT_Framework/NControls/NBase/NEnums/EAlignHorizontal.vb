Namespace BRIGHT_Framework.NControls.NBase.NEnums
  ''' <summary>
  ''' NOTSET is value 0, which is what an unassigned field holds.
  ''' </summary>
  Public Enum EAlignHorizontal
    NOTSET
    LEFT
    CENTER
    RIGHT
  End Enum
End Namespace
