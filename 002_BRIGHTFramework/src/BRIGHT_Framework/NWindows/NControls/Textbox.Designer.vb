Namespace BRIGHT_Framework.NWindows.NControls
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class Textbox
        Inherits System.Windows.Forms.Control

        Private WithEvents _txtField As System.Windows.Forms.TextBox
        Private WithEvents _ibnClear As Button
        Private WithEvents _ibnKeyboard As Button

        Private _lblField As System.Windows.Forms.Label
    End Class
End Namespace
