Namespace BRIGHT_Framework.NWindows.NControls.NHerarchie
  ''' <summary>
  ''' PARENT is the zero value, so an unset field reads PARENT.
  ''' </summary>
  Public Enum EHerarchieType
    PARENT
    CHILD
  End Enum
End Namespace
