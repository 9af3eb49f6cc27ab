' Extends the base layout model with a background color choice and adds that choice to the base
' JSON output.
Imports Newtonsoft.Json

Namespace BRIGHT_Framework.NControls.NGridview.NModels
Public Class Layout
    Inherits BRIGHT_Framework.NControls.NBase.NModels.Layout

#Region "Protected Friend Methods"
    '------------------------------------------------------------
    'PROTECTED FRIEND METHODS
    '------------------------------------------------------------
    Protected Friend Overrides Sub mGetJSON(ByVal iJson As JsonTextWriter, Optional ByVal iWithObject As Boolean = True)
        ' Opens the object here and calls the base with iWithObject False, so the base properties
        ' and BackgroundColor end up in one JSON object rather than in nested ones.
        If iWithObject Then iJson.WriteStartObject()
        MyBase.mGetJSON(iJson, False)
        ' The enum is written as its integer value, not its name.
        iJson.WritePropertyName("BackgroundColor") : iJson.WriteValue(CInt(_backgroundColor))
        If iWithObject Then iJson.WriteEndObject()
    End Sub
#End Region

#Region "Public Properties"
    '------------------------------------------------------------
    'PUBLIC PROPERTIES
    '------------------------------------------------------------
    Public Property pBackgroundColor() As NEnums.EBackgroundColor
        Set(ByVal value As NEnums.EBackgroundColor)
            ' The value starts at EBackgroundColor.DEFAULT until it is set.
            _backgroundColor = value
        End Set
        Get
            Return _backgroundColor
        End Get
    End Property
#End Region

#Region "Attributes"
    '------------------------------------------------------------
    'ATTRIBUTES
    '------------------------------------------------------------
    Private _backgroundColor As NEnums.EBackgroundColor = NEnums.EBackgroundColor.DEFAULT
#End Region

End Class
End Namespace
