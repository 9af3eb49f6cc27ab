Imports BRIGHT_Framework.NWeb.NControls.NGeneral
Imports BRIGHT_Framework.NWeb.NControls.NForm.NExceptions
Imports BRIGHT_Framework.Tools.Encryptie
Imports System.IO
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace BRIGHT_Framework.NWeb.NControls.NForm.NField
  ''' <summary>
  ''' This is a form field for file uploads. Accepted uploads are saved in a temp subfolder named by
  ''' a GUID that round-trips in a hidden input. The stored files are listed as rows of a popup
  ''' table, and the field drops those the client marks as deleted. OnInit builds the child
  ''' controls, LoadPostData saves and gathers files, mGetExceptions validates each posted file, and
  ''' OnPreRender writes client attributes and rows.
  ''' </summary>
  Public Class File
    Inherits Field

#Region "Enums - Modes"

    ''' <summary>
    ''' In SINGLE mode mLoadValue trims the value to one entry. MULTIPLE keeps every stored file.
    ''' </summary>
    Public Enum EMode
      [SINGLE]
      MULTIPLE
    End Enum

#End Region

#Region "Properties - Data"

    Private _mode As EMode
    ''' <summary>
    ''' Keys are virtual paths of the form tmpFolder/guid/storedName. Values are display names,
    ''' taken as the stored name after its first '-'.
    ''' </summary>
    Private _value As IDictionary(Of String, String)
    ''' <summary>
    ''' Extensions are given without the dot and compared in lower case. An empty list lets any
    ''' extension through.
    ''' </summary>
    Private _accept As IList(Of String)
    ''' <summary>
    ''' This is a virtual path resolved with Server.MapPath.
    ''' </summary>
    Private _tmpFolder As String
    ''' <summary>
    ''' Sizes are in bytes. The defaults of 1 and Long.MaxValue reject only empty files.
    ''' </summary>
    Private _validationSizeMinimum As Long
    Private _validationSizeMaximum As Long

#End Region

#Region "Properties - Controls"

    Private _hbnFocus As HtmlInputButton
    ''' <summary>
    ''' Holds the GUID that names this field's temp subfolder. Files stored on earlier posts stay
    ''' part of the value as long as the same GUID comes back.
    ''' </summary>
    Private _hdfFolder As HtmlInputHidden
    ''' <summary>
    ''' The client writes a ';'-separated list of MD5 hashes of value keys here. These hashes match
    ''' the row "guid" attributes set in mUpdateFiles.
    ''' </summary>
    Private _hdfDeleted As HtmlInputHidden

    Private _pnlSummary As Panel
    Private _tblSummary As Table
    Private _ttrSummary As TableRow
    Private _ttdSummaryAdd As TableCell
    Private _pnlSummaryAdd As Panel
    Private _ttdSummarySelection As TableCell
    Private _lblSummarySelection As Label
    Private _ttdSummaryIcon As TableCell
    Private _ltrSummaryIcon As Literal

    Private _pnlPopup As Panel
    Private _tblPopup As Table

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Every child control is created here so that OnInit only has to configure and attach them.
    ''' </summary>
    Public Sub New()
      _mode = EMode.SINGLE
      _value = New Dictionary(Of String, String)
      _accept = New List(Of String)
      _tmpFolder = Settings.pFolderTemp
      _validationSizeMinimum = 1
      _validationSizeMaximum = Long.MaxValue

      _hbnFocus = New HtmlInputButton
      _hdfFolder = New HtmlInputHidden
      _hdfDeleted = New HtmlInputHidden

      _pnlSummary = New Panel
      _tblSummary = New Table
      _ttrSummary = New TableRow
      _ttdSummaryAdd = New TableCell
      _pnlSummaryAdd = New Panel
      _ttdSummarySelection = New TableCell
      _lblSummarySelection = New Label
      _ttdSummaryIcon = New TableCell
      _ltrSummaryIcon = New Literal

      _pnlPopup = New Panel
      _tblPopup = New Table
    End Sub

#End Region

#Region "Overrides - General"

    ''' <summary>
    ''' Resources are registered and children attached before the base OnInit runs.
    ''' </summary>
    Protected Overrides Sub OnInit(e As EventArgs)
      mInitRoot()
      mInitGeneral()
      mInitSummary()
      mInitPopup()
      MyBase.OnInit(e)
    End Sub

    ''' <summary>
    ''' The file value is rebuilt before the base class handles the post data.
    ''' </summary>
    Public Overrides Function LoadPostData(iPostDatKey As String, iPostCollection As System.Collections.Specialized.NameValueCollection) As Boolean
      mLoadValue()
      Return MyBase.LoadPostData(iPostDatKey, iPostCollection)
    End Function

    ''' <summary>
    ''' Attributes and popup rows are refreshed before the base pre-render.
    ''' </summary>
    Protected Overrides Sub OnPreRender(e As EventArgs)
      mUpdateAttributes()
      mUpdateFiles()
      MyBase.OnPreRender(e)
    End Sub

    ''' <summary>
    ''' Only file inputs whose key starts with the popup ClientID followed by "_file_" are checked.
    ''' Inputs with no name and no content are skipped. A single file can add several errors. For
    ''' example, a 0-byte upload named "notes" with accept {"pdf"} gets empty, unknown-extension,
    ''' not-permitted and below-minimum errors.
    ''' </summary>
    Public Overrides Function mGetExceptions() As IList(Of Exception)
      Dim zExceptions = MyBase.mGetExceptions()

      If _accept Is Nothing Then
        _accept = New List(Of String)
      End If
      ' The accept list is normalised in place: null entries are dropped and the rest lower-cased.
      ' The normalised list is stored back into the field.
      _accept = _accept.Where(Function(q) q IsNot Nothing).Select(Function(q) q.ToLower).ToList

      For Each zKey In Page.Request.Files.AllKeys
        If zKey.StartsWith(_pnlPopup.ClientID & "_file_") = True Then
          Dim zPostedFile = Page.Request.Files(zKey)
          If (zPostedFile.FileName.Length <> 0 OrElse zPostedFile.ContentLength <> 0) = True Then
            If zPostedFile.ContentLength = 0 Then
              zExceptions.Add(New Exception(ValteVio.Language.FORM_INVALID_FILE_EMPTY))
            End If
            Dim zExtension As String = Nothing
            If zPostedFile.FileName.Contains(".") = True Then
              ' The extension is the text after the last dot, lower-cased. For example,
              ' "Report.Final.PDF" gives "pdf".
              zExtension = zPostedFile.FileName.Substring(zPostedFile.FileName.LastIndexOf(".") + 1).ToLower
            End If
            If zExtension Is Nothing Then
              zExceptions.Add(New FieldFileExtensionUnknown(Me))
            End If
            Dim zAccept = (From zItem In _accept Select zItem.ToLower).ToList
            ' An empty accept list skips this check. A file without an extension compares as
            ' Nothing, which is not in a non-empty list.
            If _accept.Count > 0 AndAlso zAccept.Contains(zExtension) = False Then
              zExceptions.Add(New FieldFileExtensionNotPermitted(Me))
            End If
            If zPostedFile.ContentLength < _validationSizeMinimum Then
              ' The "[x]" placeholder in the language text is replaced by the configured byte
              ' limit.
              zExceptions.Add(New FieldFileSizeInvalid(Me, ValteVio.Language.FORM_INVALID_FILE_SIZEBELOWMINIMUM.Replace("[x]", CStr(_validationSizeMinimum))))
            End If
            If zPostedFile.ContentLength > _validationSizeMaximum Then
              zExceptions.Add(New FieldFileSizeInvalid(Me, ValteVio.Language.FORM_INVALID_FILE_SIZEABOVEMAXIMUM.Replace("[x]", CStr(_validationSizeMaximum))))
            End If
          End If
        End If
      Next

      Return zExceptions
    End Function

    Protected Overrides Function mGetFocusControl() As Control
      Return _hbnFocus
    End Function

#End Region

#Region "Methodes - Init"

    ''' <summary>
    ''' Registers the embedded stylesheet and scripts by resource name, so these names must match
    ''' the embedded resources.
    ''' </summary>
    Private Sub mInitRoot()
      pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldFile.css", False)
      pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldFile.js", False)
      pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldFileItem.js", False)
    End Sub

    ''' <summary>
    ''' Child IDs are the field ID plus a suffix. The folder gets a fresh GUID here; mLoadValue
    ''' replaces it only when the value it finds is not a valid GUID.
    ''' </summary>
    Private Sub mInitGeneral()
      _hbnFocus.ID = ID & "-focus"
      _hbnFocus.Attributes.Add("class", "sDefaultHide")
      Controls.Add(_hbnFocus)
      _hdfFolder.ID = ID & "-folder"
      _hdfFolder.Value = Guid.NewGuid.ToString
      Controls.Add(_hdfFolder)
      _hdfDeleted.ID = ID & "-deleted"
      Controls.Add(_hdfDeleted)
    End Sub

    ''' <summary>
    ''' Builds a single summary row with three cells: the add image, the selection label and the
    ''' trailing icon.
    ''' </summary>
    Private Sub mInitSummary()
      Me.Controls.Add(_pnlSummary)

      _tblSummary.CellSpacing = 0
      _tblSummary.CellPadding = 0
      _tblSummary.BorderWidth = 0
      _tblSummary.CssClass = "sFieldFileSummary"
      _pnlSummary.Controls.Add(_tblSummary)

      _tblSummary.Rows.Add(_ttrSummary)

      _ttdSummaryAdd.CssClass = "sFieldFileSummaryIcon"
      _ttrSummary.Cells.Add(_ttdSummaryAdd)
      _pnlSummaryAdd.CssClass = "sFieldFileSummaryIcon"
      _ttdSummaryAdd.Controls.Add(_pnlSummaryAdd)
      Dim zImage As New System.Web.UI.WebControls.Image
      zImage.ImageUrl = NGeneral.Image.mGetHtmlUrl(pPage, "BRIGHT_Framework.FileAdd.png")
      _pnlSummaryAdd.Controls.Add(zImage)

      _ttrSummary.Cells.Add(_ttdSummarySelection)
      _lblSummarySelection.CssClass = "sFieldFilesummarySelection"
      _lblSummarySelection.Text = "Kies.."
      _ttdSummarySelection.CssClass = "sFieldFilesummarySelection"
      _ttdSummarySelection.Controls.Add(_lblSummarySelection)
      _ttdSummaryIcon.CssClass = "sFieldFileSummaryIcon"
      _ttrSummary.Cells.Add(_ttdSummaryIcon)
      _ltrSummaryIcon.Text = "&#x25BC;"
      _ttdSummaryIcon.Controls.Add(_ltrSummaryIcon)
    End Sub

    ''' <summary>
    ''' The popup's ClientID is also the prefix for the posted file keys that mLoadValue and
    ''' mGetExceptions look for. The popup starts with the "off" CSS class.
    ''' </summary>
    Private Sub mInitPopup()
      _pnlPopup.ID = ID & "-wPnlPopup"
      _pnlPopup.CssClass = "sFieldFilePopupOff"
      Controls.Add(_pnlPopup)

      _tblPopup.Width = Unit.Percentage(100)
      _tblPopup.CellSpacing = 0
      _tblPopup.CellPadding = 0
      _tblPopup.BorderWidth = 0
      _pnlPopup.Controls.Add(_tblPopup)
    End Sub

#End Region

#Region "Methodes - Data"

    ''' <summary>
    ''' Does nothing when the field is disabled. A first request just gets a new folder GUID. A
    ''' postback saves new accepted uploads, rebuilds the value from every accepted file in the
    ''' folder, removes the ones marked deleted, and in SINGLE mode trims the result to one entry.
    ''' </summary>
    Private Sub mLoadValue()
      If pIsEnabled = True Then
        If pIsPostback = False Then
          _hdfFolder.Value = Guid.NewGuid.ToString
        Else
          ' An invalid folder value is replaced with a new GUID, so the path built next always has
          ' a GUID as its last segment.
          If mIsFolderValid() = False Then
            _hdfFolder.Value = Guid.NewGuid.ToString
          End If
          Dim zDirectoryInfo As New DirectoryInfo(Page.Server.MapPath(_tmpFolder) & "\" & _hdfFolder.Value & "\")

          If _value Is Nothing Then
            _value = New Dictionary(Of String, String)
          End If

          ' When the page reports a refresh, posted files are not saved. The value is still
          ' rebuilt from the files already in the folder.
          If CType(Page, BRIGHT_Framework.NWeb.NControls.NPage.Page).pIsRefresh = False Then
            For Each zFile In Page.Request.Files
              If zFile.ToString.StartsWith(_pnlPopup.ClientID & "_file_") Then
                Dim zPostedFile = Page.Request.Files(CStr(zFile))
                If zPostedFile.ContentLength <> 0 Then
                  If zDirectoryInfo.Exists = False Then
                    zDirectoryInfo.Create()
                    zDirectoryInfo.Refresh()
                  End If
                  ' The client-side directory is stripped off the file name. For example,
                  ' "C:\docs\a.pdf" becomes "a.pdf".
                  Dim zName = zPostedFile.FileName.Substring(zPostedFile.FileName.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)
                  ' The "N" format gives 32 hex digits with no hyphens, for example "<32
                  ' hex>-a.pdf". That makes the first '-' the separator the display name is cut
                  ' at.
                  Dim zSave = zDirectoryInfo.FullName & Guid.NewGuid.ToString("N") & "-" & zName
                  ' Files that fail the size or extension rules are not stored here. They are
                  ' reported by mGetExceptions instead.
                  If mIsFileAccepted(zName, zPostedFile.ContentLength) = True Then
                    zPostedFile.SaveAs(zSave)
                  End If
                End If
              End If
            Next
          End If

          ' The value is rebuilt from disk, so files saved on earlier posts of the same folder are
          ' included. For example, tmpFolder "~/temp/" gives keys like "~/temp/<guid>/<stored
          ' name>" once "//" is collapsed.
          If zDirectoryInfo.Exists = True Then
            For Each zEntry In zDirectoryInfo.GetFiles
              If mIsFileAccepted(zEntry.Name, zEntry.Length) = True Then
                Dim zKey = (_tmpFolder & "/" & _hdfFolder.Value & "/" & zEntry.Name).Replace("//", "/")
                If _value.ContainsKey(zKey) = False Then
                  _value.Add(zKey, zEntry.Name.Substring(zEntry.Name.IndexOf("-") + 1))
                End If
                _value(zKey) = zEntry.Name.Substring(zEntry.Name.IndexOf("-") + 1)
              End If
            Next
          End If

          ' Each entry's key is hashed and compared with the posted list of deleted hashes.
          Dim zDeleted As List(Of String) = _hdfDeleted.Value.Split(";"c).ToList
          ' ToArray takes a snapshot, so entries can be removed while looping.
          For Each zEntry In _value.ToArray
            Dim zGuid = MD5Generator.mGetMD5(zEntry.Key)
            If zDeleted.Contains(zGuid) = True Then
              _value.Remove(zEntry)
            End If
          Next

          ' Keeps only the entry the dictionary enumerates last.
          If _mode = EMode.SINGLE AndAlso _value.Count > 1 Then
            Dim zLast = _value.Last
            _value.Clear()
            _value.Add(zLast)
          End If
        End If
      End If
    End Sub

#End Region

#Region "Methodes - Update"

    ''' <summary>
    ''' Runs at pre-render, so ClientID is final. Every child gets a bs-master attribute set to this
    ''' field's ClientID and a bs-id naming its role, which lets the client scripts find them.
    ''' bs-class is set only when the page has not set it already.
    ''' </summary>
    Private Sub mUpdateAttributes()
      If Attributes("bs-class") Is Nothing Then
        Attributes.Add("bs-class", "FieldFile")
      End If
      Attributes.Add("bs-settings-multipleenabled", If(_mode = EMode.MULTIPLE, "true", "false"))
      Attributes.Add("bs-settings-confirmmessage", ValteVio.Language.CONFIRM_ARE_YOU_SURE & "?")
      Attributes.Add("bs-settings-acceptedextensions", String.Join(";", _accept.ToArray))

      _hbnFocus.Attributes.Add("bs-master", ClientID)
      _hbnFocus.Attributes.Add("bs-id", "button")
      _hdfDeleted.Attributes.Add("bs-master", ClientID)
      _hdfDeleted.Attributes.Add("bs-id", "field-delete")

      _pnlSummary.Attributes.Add("bs-master", ClientID)
      _pnlSummary.Attributes.Add("bs-id", "summary")
      _ttdSummaryAdd.Attributes.Add("bs-master", ClientID)
      _ttdSummaryAdd.Attributes.Add("bs-id", "summary-add-cell")
      _pnlSummaryAdd.Attributes.Add("bs-master", ClientID)
      _pnlSummaryAdd.Attributes.Add("bs-id", "summary-add-panel")
      _ttdSummarySelection.Attributes.Add("bs-master", ClientID)
      _ttdSummarySelection.Attributes.Add("bs-id", "summary-selection-cell")
      _lblSummarySelection.Attributes.Add("bs-master", ClientID)
      _lblSummarySelection.Attributes.Add("bs-id", "summary-selection-label")
      _ttdSummaryIcon.Attributes.Add("bs-master", ClientID)
      _ttdSummaryIcon.Attributes.Add("bs-id", "summary-icon")

      _pnlPopup.Attributes.Add("bs-master", ClientID)
      _pnlPopup.Attributes.Add("bs-id", "popup-panel")
      _tblPopup.Attributes.Add("bs-master", ClientID)
      _tblPopup.Attributes.Add("bs-id", "popup-table")
    End Sub

    ''' <summary>
    ''' Popup rows are rebuilt on each render while the value is non-empty. Each row carries the MD5
    ''' of its key as "guid", and the key without its first character as "url". For example,
    ''' "~/temp/x/a.pdf" gives "/temp/x/a.pdf".
    ''' </summary>
    Private Sub mUpdateFiles()
      If _value IsNot Nothing AndAlso _value.Count <> 0 Then
        _items = New List(Of SItem)
        _tblPopup.Rows.Clear()

        For Each zItem In _value
          Dim zFileInfo = New FileInfo(Page.Server.MapPath(zItem.Key))
          Dim zFileName = zItem.Value

          Dim zItemNew As New SItem
          zItemNew.FilePath = zFileInfo.FullName
          zItemNew.FileName = zFileName
          _items.Add(zItemNew)
          zItemNew.TtrMain = New TableRow
          zItemNew.TtrMain.Attributes.Add("guid", MD5Generator.mGetMD5(zItem.Key))
          zItemNew.TtrMain.Attributes.Add("url", zItem.Key.Substring(1))
          _tblPopup.Rows.Add(zItemNew.TtrMain)
          zItemNew.TtdNavigation = New TableCell
          zItemNew.TtdNavigation.CssClass = "sFieldFileSummaryIcon"
          zItemNew.TtrMain.Cells.Add(zItemNew.TtdNavigation)
          zItemNew.LblNavigation = New Label
          zItemNew.LblNavigation.Text = "&#x2716;"
          zItemNew.TtdNavigation.Controls.Add(zItemNew.LblNavigation)
          zItemNew.TtdLabel = New TableCell
          zItemNew.TtdLabel.CssClass = "sFieldFilePopupOnFilename"
          zItemNew.TtrMain.Cells.Add(zItemNew.TtdLabel)
          zItemNew.LblLabel = New Label
          zItemNew.LblLabel.CssClass = "sFieldFilePopupOnFilename"
          zItemNew.LblLabel.Text = zItemNew.FileName
          zItemNew.TtdLabel.Controls.Add(zItemNew.LblLabel)
        Next
      End If
    End Sub

#End Region

#Region "Private Helpers"

    ''' <summary>
    ''' Applies the same size and extension rules as mGetExceptions but returns a silent yes or no.
    ''' For example, "photo.JPG" of 2048 bytes with accept {"jpg"} gives True. Null accept entries
    ''' are ignored and both sides are compared in lower case.
    ''' </summary>
    Private Function mIsFileAccepted(iName As String, iLength As Long) As Boolean
      If iLength < _validationSizeMinimum OrElse iLength > _validationSizeMaximum Then
        Return False
      End If
      If iName.Contains(".") = False Then
        Return False
      End If
      Dim zExtension = iName.Substring(iName.LastIndexOf(".") + 1).ToLower
      Return pAccept.Count = 0 OrElse pAccept.Where(Function(q) q IsNot Nothing).Any(Function(q) q.ToLower = zExtension)
    End Function

    ''' <summary>
    ''' Only the hyphenated 36-character "D" form counts as valid. This keeps the hidden value from
    ''' being used as an arbitrary path segment.
    ''' </summary>
    Private Function mIsFolderValid() As Boolean
      Dim zGuid As Guid
      Return _hdfFolder.Value IsNot Nothing AndAlso Guid.TryParseExact(_hdfFolder.Value, "D", zGuid)
    End Function

    ''' <summary>
    ''' Deletes the files in the current temp folder but leaves the folder itself in place. Any
    ''' exception is logged and swallowed.
    ''' </summary>
    Private Sub mCleanup()
      Try
        If mIsFolderValid() = False Then
          Exit Sub
        End If
        Dim zDirectoryInfo As New DirectoryInfo(Page.Server.MapPath(_tmpFolder) & "\" & _hdfFolder.Value & "\")
        If zDirectoryInfo.Exists = False Then
          Exit Sub
        End If
        For Each zEntry In zDirectoryInfo.GetFiles
          zEntry.Delete()
        Next
      Catch zException As Exception
        BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Error, zException)
      End Try
    End Sub

#End Region

#Region "Properties - Controls"

    Public Property pMode As EMode
      Get
        Return _mode
      End Get
      Set(value As EMode)
        _mode = value
      End Set
    End Property

    ''' <summary>
    ''' The getter never returns Nothing. Setting Nothing also deletes the stored temp files through
    ''' mCleanup.
    ''' </summary>
    Public Property pValue As IDictionary(Of String, String)
      Get
        If _value Is Nothing Then
          _value = New Dictionary(Of String, String)
        End If
        Return _value
      End Get
      Set(value As IDictionary(Of String, String))
        _value = value
        If value Is Nothing Then
          mCleanup()
        End If
      End Set
    End Property

    Public Property pAccept As IList(Of String)
      Get
        If _accept Is Nothing Then
          _accept = New List(Of String)
        End If
        Return _accept
      End Get
      Set(value As IList(Of String))
        _accept = value
      End Set
    End Property

    ''' <summary>
    ''' The default comes from Settings.pFolderTemp.
    ''' </summary>
    Public Property pTmpFolder As String
      Get
        Return _tmpFolder
      End Get
      Set(value As String)
        _tmpFolder = value
      End Set
    End Property

    Public Property pValidationSizeMinimum As Long
      Get
        Return _validationSizeMinimum
      End Get
      Set(value As Long)
        _validationSizeMinimum = value
      End Set
    End Property

    Public Property pValidationSizeMaximum As Long
      Get
        Return _validationSizeMaximum
      End Get
      Set(value As Long)
        _validationSizeMaximum = value
      End Set
    End Property

#End Region

#Region "Properties - Helpers"

    ''' <summary>
    ''' The field counts as empty whenever no file entries are held.
    ''' </summary>
    Public Overrides ReadOnly Property pIsEmpty As Boolean
      Get
        If _value IsNot Nothing AndAlso _value.Count <> 0 Then
          Return False
        End If
        Return True
      End Get
    End Property

#End Region

    ''' <summary>
    ''' Filled by mUpdateFiles with one entry per value entry.
    ''' </summary>
    Private _items As IList(Of SItem)

    ''' <summary>
    ''' Holds one stored file's physical path, its display name and the popup row controls built for
    ''' it.
    ''' </summary>
    Private Class SItem
      Public FilePath As String
      Public FileName As String
      Public TtrMain As TableRow
      Public TtdNavigation As TableCell
      Public LblNavigation As Label
      Public TtdLabel As TableCell
      Public LblLabel As Label
    End Class
  End Class
End Namespace
