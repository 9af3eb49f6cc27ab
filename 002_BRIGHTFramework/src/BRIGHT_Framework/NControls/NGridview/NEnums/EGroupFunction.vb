Namespace BRIGHT_Framework.NControls.NGridview.NEnums
  ''' <summary>
  ''' NONE is value 0, so an unset field means no aggregate.
  ''' </summary>
  Public Enum EGroupFunction
    NONE
    AVARAGE
    SUM
    COUNT
    MINIMUM
    MAXIMUM
    FIRST
    LAST
  End Enum
End Namespace
