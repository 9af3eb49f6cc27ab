Imports BRIGHT_Framework.NReport.NEnums
Imports BRIGHT_Framework.NControls.NBase.NModels
Imports BRIGHT_Framework.NReport.NModels

Namespace BRIGHT_Framework.NReport.NInterfaces
  ''' <summary>
  ''' Height and width are settable, but pSize is read-only and is exposed alongside them.
  ''' </summary>
  Public Interface IControl
    Property pLayout As Layout
    Property pHeight As Unit
    Property pWidth As Unit
    Property pRepeatMode As ERepeatMode
    ReadOnly Property pSize As Size
  End Interface

  ''' <summary>
  ''' Shares its name with System.Collections.ICollection, so code importing both must qualify it.
  ''' Because it inherits IControl, a collection carries layout and size itself and places children
  ''' through mGetChildTop and mGetChildLeft.
  ''' </summary>
  Public Interface ICollection
    Inherits IControl
    Function mGetChildTop(ByVal iControl As Control) As Decimal
    Function mGetChildLeft(iControl As Control) As Decimal
    Function mGetAllControls() As IList(Of Control)
    ReadOnly Property pControls As Control()
    ReadOnly Property pRepeatDirection As ERepeatDirection
  End Interface
End Namespace
