Imports BRIGHT_Framework.NReport.NModels

Namespace BRIGHT_Framework.NReport.NControls
  ''' <summary>
  ''' A label that prints the number of the page it is drawn on. It is measured as one digit.
  ''' </summary>
  Public Class PageNumber
    Inherits Label

    Public Sub New()
      pText = "0"
    End Sub

    Protected Friend Overrides Sub mDraw(ByVal iPage As Page, Optional ByVal iPosition As BRIGHT_Framework.NControls.NBase.NModels.Position = Nothing)
      pText = CStr(iPage.pPageNumber)
      MyBase.mDraw(iPage, iPosition)
    End Sub
  End Class
End Namespace
