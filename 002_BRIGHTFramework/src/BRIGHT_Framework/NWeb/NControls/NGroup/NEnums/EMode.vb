Namespace BRIGHT_Framework.NWeb.NControls.NGroup.NEnums
  ''' <summary>
  ''' DEFAULT is bracketed because Default is a keyword, and it is value 0.
  ''' </summary>
  Public Enum EMode
    [DEFAULT]
    BLOCK
    GROUP
    FORM
    NONE
  End Enum
End Namespace
