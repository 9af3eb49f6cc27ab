Imports BRIGHT_Framework.NWeb.NControls.NGridview.NSerializer

Namespace BRIGHT_Framework.NWeb.NControls.NGridview.NRender.NTable
''' <summary>
''' Carries one column's tooltip text, keyed by the column id.
''' </summary>
<System.Serializable>
Public Class STooltip
  Inherits Serializable

  ''' <summary>
  ''' Stays Nothing until assigned; the setter stores any string, empty included, without checks.
  ''' </summary>
  Private _columnId As String
  Private _value As String

  ''' <summary>
  ''' Leaves both fields Nothing, so callers must set them through the properties.
  ''' </summary>
  Public Sub New()
  End Sub

  Public Property ColumnId As String
    Get
      Return _columnId
    End Get
    Set(value As String)
      _columnId = value
    End Set
  End Property
  ''' <summary>
  ''' Tooltip text is stored and returned unchanged, with no trimming or validation.
  ''' </summary>
  Public Property Value As String
    Get
      Return _value
    End Get
    Set(value As String)
      _value = value
    End Set
  End Property
End Class
End Namespace
