Namespace BRIGHT_Framework.NReport.NEnums
  ''' <summary>
  ''' Same members as NControls' EAlignHorizontal but a separate type, so cast when mixing them.
  ''' </summary>
  Public Enum EAlignHorizontal
    NOTSET
    LEFT
    CENTER
    RIGHT
  End Enum
End Namespace
