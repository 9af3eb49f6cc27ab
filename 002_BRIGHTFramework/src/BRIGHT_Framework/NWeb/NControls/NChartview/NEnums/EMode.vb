Namespace BRIGHT_Framework.NWeb.NControls.NChartview.NEnums
  ''' <summary>
  ''' COLUMN is value 0, so an unset mode reads as column.
  ''' </summary>
  Public Enum EMode
    COLUMN
    LINE
    PIE
    STACKEDCOLUMN
  End Enum
End Namespace
