' Exposes the shared gridview Color model inside the web controls namespace.
Namespace BRIGHT_Framework.NWeb.NControls.NGridview.NModels
  Public Class Color
    Inherits Global.BRIGHT_Framework.NControls.NGridview.NModels.Color
  End Class
End Namespace
