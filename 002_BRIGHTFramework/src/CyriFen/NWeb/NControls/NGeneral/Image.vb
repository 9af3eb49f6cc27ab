Imports System.Web.UI
Namespace BRIGHT_Framework.NWeb.NControls.NGeneral
  ''' <summary>
  ''' Names of embedded image resources. Each value must match the embedded resource name exactly,
  ''' or its URL will not resolve.
  ''' </summary>
  Public Class Image
    Public Const PNG_CHECK As String = "CyriFen.Check.png"
    Public Const PNG_COLOR_CROSS As String = "CyriFen.ColorCross.png"
    Public Const PNG_COLOR_LINE As String = "CyriFen.ColorLine.png"
    Public Const PNG_COLOR_PALLETE As String = "CyriFen.ColorPallete.png"
    Public Const PNG_CROSS As String = "CyriFen.Cross.png"
    Public Const PNG_EXPORT_CSV As String = "CyriFen.ExportCsv.png"
    Public Const PNG_EXPORT_XLS As String = "CyriFen.ExportXls.png"
    Public Const PNG_EXPORT_PDF As String = "CyriFen.ExportPdf.png"
    Public Const PNG_EXPORT_PRINT As String = "CyriFen.ExportPrint.png"
    Public Const PNG_FILE_ADD As String = "CyriFen.FileAdd.png"
    Public Const PNG_GRIDVIEW_COLLAPSE As String = "CyriFen.GridviewCollapse.png"
    Public Const PNG_GRIDVIEW_EXPAND As String = "CyriFen.GridviewExpand.png"
    Public Const PNG_GRIDVIEW_SEARCH As String = "CyriFen.GridviewSearch.png"
    Public Const PNG_GRIDVIEW_SORTASC As String = "CyriFen.GridviewSortAsc.png"
    Public Const PNG_GRIDVIEW_SORTDESC As String = "CyriFen.GridviewSortDesc.png"
    Public Const PNG_LIST_MULTIPLE_ON As String = "CyriFen.ListMultipleOn.png"
    Public Const PNG_LIST_MULTIPLE_OFF As String = "CyriFen.ListMultipleOff.png"
    Public Const PNG_LIST_SINGLE_ON As String = "CyriFen.ListSingleOn.png"
    Public Const PNG_LIST_SINGLE_OFF As String = "CyriFen.ListSingleOff.png"
    Public Const PNG_MESSAGE_CONFIRM As String = "CyriFen.MessageConfirm.png"
    Public Const PNG_MESSAGE_FAILED As String = "CyriFen.MessageFailed.png"
    Public Const PNG_MESSAGE_INFORMATION As String = "CyriFen.MessageInformation.png"
    Public Const PNG_MESSAGE_WARNING As String = "CyriFen.MessageWarning.png"
    Public Const PNG_NAVIGATION_ADD As String = "CyriFen.NavigationAdd.png"
    Public Const PNG_NAVIGATION_MOVEDOWN As String = "CyriFen.NavigationMoveDown.png"
    Public Const PNG_NAVIGATION_MOVEUP As String = "CyriFen.NavigationMoveUp.png"
    Public Const PNG_NAVIGATION_BOLD As String = "CyriFen.NavigationBold.png"
    Public Const PNG_NAVIGATION_DELETE As String = "CyriFen.NavigationDelete.png"
    Public Const PNG_NAVIGATION_EDIT As String = "CyriFen.NavigationEdit.png"
    Public Const PNG_NAVIGATION_ITALIC As String = "CyriFen.NavigationItalic.png"
    Public Const PNG_NAVIGATION_SEARCH As String = "CyriFen.NavigationSearch.png"
    Public Const PNG_NAVIGATION_STATECOLLAPSE As String = "CyriFen.NavigationStateCollapse.png"
    Public Const PNG_NAVIGATION_STATEEXPAND As String = "CyriFen.NavigationStateExpand.png"
    Public Const PNG_NAVIGATION_SUBSTRACT As String = "CyriFen.NavigationSubstract.png"
    Public Const PNG_NAVIGATION_UNDERLINE As String = "CyriFen.NavigationUnderline.png"
    Public Const PNG_NAVIGATION_LEFT As String = "CyriFen.NavigationLeft.png"
    Public Const PNG_NAVIGATION_RIGHT As String = "CyriFen.NavigationRight.png"

    ''' <summary>
    ''' The URL is built against the assembly that holds the Image type, so the images must be
    ''' embedded in that assembly.
    ''' </summary>
    Public Shared Function mGetHtmlUrl(ByVal iPage As Page, ByVal iImage As String) As String
      Return iPage.ClientScript.GetWebResourceUrl(GetType(Image), iImage)
    End Function
  End Class
End Namespace
