Imports System.Web.UI
Namespace BRIGHT_Framework.NWeb.NControls.NGeneral
  ''' <summary>
  ''' Names of embedded image resources. Each value must match the embedded resource name exactly,
  ''' or its URL will not resolve.
  ''' </summary>
  Public Class Image
    ''' <summary>
    ''' Each value is the root namespace followed by the file name, which is how Visual Basic names
    ''' embedded files by default. Moving the project to another root namespace would mean changing
    ''' every prefix. Because these are Const, the strings are copied into calling assemblies when
    ''' they compile, so callers must be rebuilt after a value is edited.
    ''' </summary>
    Public Const PNG_CHECK As String = "BRIGHT_Framework.Check.png"
    Public Const PNG_COLOR_CROSS As String = "BRIGHT_Framework.ColorCross.png"
    Public Const PNG_COLOR_LINE As String = "BRIGHT_Framework.ColorLine.png"
    ''' <summary>
    ''' The value's spelling must match the embedded file's name letter for letter. Renaming the
    ''' constant is harmless, but editing the value also means renaming the file.
    ''' </summary>
    Public Const PNG_COLOR_PALLETE As String = "BRIGHT_Framework.ColorPallete.png"
    Public Const PNG_CROSS As String = "BRIGHT_Framework.Cross.png"
    Public Const PNG_EXPORT_CSV As String = "BRIGHT_Framework.ExportCsv.png"
    Public Const PNG_EXPORT_XLS As String = "BRIGHT_Framework.ExportXls.png"
    Public Const PNG_EXPORT_PDF As String = "BRIGHT_Framework.ExportPdf.png"
    Public Const PNG_EXPORT_PRINT As String = "BRIGHT_Framework.ExportPrint.png"
    Public Const PNG_FILE_ADD As String = "BRIGHT_Framework.FileAdd.png"
    Public Const PNG_GRIDVIEW_COLLAPSE As String = "BRIGHT_Framework.GridviewCollapse.png"
    Public Const PNG_GRIDVIEW_EXPAND As String = "BRIGHT_Framework.GridviewExpand.png"
    Public Const PNG_GRIDVIEW_SEARCH As String = "BRIGHT_Framework.GridviewSearch.png"
    Public Const PNG_GRIDVIEW_SORTASC As String = "BRIGHT_Framework.GridviewSortAsc.png"
    Public Const PNG_GRIDVIEW_SORTDESC As String = "BRIGHT_Framework.GridviewSortDesc.png"
    ''' <summary>
    ''' The ON and OFF states are separate files, so each state needs its own embedded image and its
    ''' own constant.
    ''' </summary>
    Public Const PNG_LIST_MULTIPLE_ON As String = "BRIGHT_Framework.ListMultipleOn.png"
    Public Const PNG_LIST_MULTIPLE_OFF As String = "BRIGHT_Framework.ListMultipleOff.png"
    Public Const PNG_LIST_SINGLE_ON As String = "BRIGHT_Framework.ListSingleOn.png"
    Public Const PNG_LIST_SINGLE_OFF As String = "BRIGHT_Framework.ListSingleOff.png"
    Public Const PNG_MESSAGE_CONFIRM As String = "BRIGHT_Framework.MessageConfirm.png"
    Public Const PNG_MESSAGE_FAILED As String = "BRIGHT_Framework.MessageFailed.png"
    Public Const PNG_MESSAGE_INFORMATION As String = "BRIGHT_Framework.MessageInformation.png"
    Public Const PNG_MESSAGE_WARNING As String = "BRIGHT_Framework.MessageWarning.png"
    Public Const PNG_NAVIGATION_ADD As String = "BRIGHT_Framework.NavigationAdd.png"
    Public Const PNG_NAVIGATION_MOVEDOWN As String = "BRIGHT_Framework.NavigationMoveDown.png"
    Public Const PNG_NAVIGATION_MOVEUP As String = "BRIGHT_Framework.NavigationMoveUp.png"
    Public Const PNG_NAVIGATION_BOLD As String = "BRIGHT_Framework.NavigationBold.png"
    Public Const PNG_NAVIGATION_DELETE As String = "BRIGHT_Framework.NavigationDelete.png"
    Public Const PNG_NAVIGATION_EDIT As String = "BRIGHT_Framework.NavigationEdit.png"
    Public Const PNG_NAVIGATION_ITALIC As String = "BRIGHT_Framework.NavigationItalic.png"
    Public Const PNG_NAVIGATION_SEARCH As String = "BRIGHT_Framework.NavigationSearch.png"
    Public Const PNG_NAVIGATION_STATECOLLAPSE As String = "BRIGHT_Framework.NavigationStateCollapse.png"
    Public Const PNG_NAVIGATION_STATEEXPAND As String = "BRIGHT_Framework.NavigationStateExpand.png"
    Public Const PNG_NAVIGATION_SUBSTRACT As String = "BRIGHT_Framework.NavigationSubstract.png"
    Public Const PNG_NAVIGATION_UNDERLINE As String = "BRIGHT_Framework.NavigationUnderline.png"
    Public Const PNG_NAVIGATION_LEFT As String = "BRIGHT_Framework.NavigationLeft.png"
    Public Const PNG_NAVIGATION_RIGHT As String = "BRIGHT_Framework.NavigationRight.png"

    ''' <summary>
    ''' The URL is built against the assembly that holds the Image type, so the images must be
    ''' embedded in that assembly.
    ''' </summary>
    Public Shared Function mGetHtmlUrl(ByVal iPage As Page, ByVal iImage As String) As String
      ' Embedding the file is not enough on its own. The resource is served through
      ' WebResource.axd only if the assembly also declares a matching WebResource attribute. iPage
      ' must not be Nothing, since its ClientScript manager builds the URL. iImage can be any
      ' resource name, not only the constants above. The result points at the handler rather than
      ' a file path, so it can go straight into an HTML image source.
      Return iPage.ClientScript.GetWebResourceUrl(GetType(Image), iImage)
    End Function
  End Class
End Namespace
