Namespace BRIGHT_Framework.NWeb.NControls.NGroup.NEnums
  Public Enum EMode
    [DEFAULT]
    BLOCK
    GROUP
    FORM
  End Enum
End Namespace
