Namespace BRIGHT_Framework.NWindows.NControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Label
    Inherits System.Windows.Forms.Panel

End Class
End Namespace
