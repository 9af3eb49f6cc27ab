' Exposes the shared gridview Layout model inside the web controls namespace.
Namespace BRIGHT_Framework.NWeb.NControls.NGridview.NModels
  Public Class Layout
    Inherits Global.BRIGHT_Framework.NControls.NGridview.NModels.Layout
  End Class
End Namespace
