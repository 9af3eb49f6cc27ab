' Renders a one-row toolbar table for a gridview, with print, CSV, XLS and PDF buttons and a
' hidden iframe cell. OnInit builds the row, the buttons (as instances of the gridview's
' pButtonType) and the iframe. OnPreRender then tags them with the gridview's ClientID, hides
' cells for disabled formats and points each file button's client script at the gridview's
' client-side mExport. On a CSV, XLS or PDF click, the matching handler saves a freshly rendered
' Table of the gridview to a GUID-named file under pExportTemp, stores its path in pExportFile and
' streams it back as an attachment, ending the request.
#Region " Imports "

Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports BRIGHT_Framework.NWeb
Imports BRIGHT_Framework.BS_Tools
Imports BRIGHT_Framework.NWeb.NControls.NNavigation.NButton
Imports BRIGHT_Framework.NTools
Imports BRIGHT_Framework.NWeb.NControls.NForm.NField
Imports System.IO
Imports BRIGHT_Framework_Lib_Log.NEnums

#End Region

Namespace BRIGHT_Framework.NWeb.NControls.NGridview.NRender

Public Class Export

    Inherits System.Web.UI.WebControls.Table

#Region " Attributes - Public "

#End Region

#Region " Attributes - Protected "

#End Region

#Region " Attributes - Private "

  ' Objects
  Private _gridview As Gridview

  ' Objects - Tables
  Private _ttrMain As New TableRow

  ''' <summary>
  ''' Each format has its own cell, so mUpdateTable can hide one format by hiding its cell.
  ''' </summary>
  Private _ttdPrint As New TableCell
  Private _btnPrint As NNavigation.NButton.Button

  Private _ttdCsv As New TableCell
  ''' <summary>
  ''' WithEvents lets the Handles clauses attach once mInitCsv, mInitXls and mInitPdf assign these
  ''' fields; the print button has no server-side handler.
  ''' </summary>
  Private WithEvents _btnCsv As NNavigation.NButton.Button

  Private _ttdXls As New TableCell
  Private WithEvents _btnXls As NNavigation.NButton.Button

  Private _ttdPdf As New TableCell
  Private WithEvents _btnPdf As NNavigation.NButton.Button

  Private _ttdFrame As New TableCell
  ''' <summary>
  ''' Turned into an iframe in mInitFrame, hidden by the sDefaultHide class, and given its ID and
  ''' the name "download" in mUpdateFrame.
  ''' </summary>
  Private _ifrFrame As New HtmlGenericControl

#End Region

#Region " Properties - Public "

#End Region

#Region " Properties - Protected Internal "

  ''' <summary>
  ''' Nothing until OnInit has run mInitPrint.
  ''' </summary>
  Protected Friend ReadOnly Property pPrint As NNavigation.NButton.Button
    Get
      Return _btnPrint
    End Get
  End Property

#End Region

#Region " Properties - Private "

#End Region

#Region " Constructors "

  Public Sub New(iGridview As Gridview)

    _gridview = iGridview

  End Sub

#End Region

#Region " Event Handlers "

  Protected Overrides Sub OnInit(e As EventArgs)

    ' Init
    Call mInitMain()
    ' mInitMain must run first because it sets Me.ID, which every button ID is built from: a
    ' gridview ID "grid" gives "grid-export", then "grid-export-print".
    Call mInitPrint()
    Call mInitCsv()
    Call mInitXls()
    Call mInitPdf()
    Call mInitFrame()

    ' On Init
    MyBase.OnInit(e)

  End Sub
  Protected Overrides Sub OnPreRender(e As EventArgs)

    ' Update
    Call mUpdateAttributes()
    ' Runs at every PreRender, so export flags changed on the gridview after OnInit still take
    ' effect.
    Call mUpdateTable()
    Call mUpdateButtons()
    Call mUpdateFrame()

    ' On Pre Render
    MyBase.OnPreRender(e)

  End Sub

  Protected Sub hOnExportCSV(iSender As Object, iEventArgs As EventArgs) Handles _btnCsv.Click

    ' Example: a pExportTemp of "~\Export" becomes "~/Export/" and MapPath resolves it;
    ' pExportFile later drops the first character to "/Export/<guid>.csv", and mDownload puts "~"
    ' back in front before mapping again.
    Dim sFolder As String = _gridview.pExportTemp.Replace("\", "/")
    If Not sFolder.Last = "/" Then : sFolder &= "/" : End If
    Dim sFolderPath As String = HttpContext.Current.Server.MapPath(sFolder)
    ' A new GUID per click keeps concurrent exports from overwriting each other's files.
    Dim sName As String = Guid.NewGuid.ToString & ".csv"

    ' Create Directory
    BS_Tools.BS_System.FileSystem.mCreateDirectoryIfNotExists(sFolderPath)

    ' Create Export
    Dim oTable As New BRIGHT_Framework.NControls.NGridview.NRender.Table(_gridview, True)
    ' The three handlers differ only in the file extension and in whether mSaveCSV, mSaveXLS or
    ' mSavePDF is called here.
    Call oTable.mSaveCSV(sFolderPath & sName)

    ' Download (Use path/name without slash)
    _gridview.pExportFile = sFolder.Substring(1) & sName
    ' The name the client sees is built from the current local time as yyyyMMdd-HHmmss,
    ' independent of the GUID name on disk.
    Call mDownload(_gridview.pExportFile, "Export-" & Date.Now.ToString("yyyyMMdd-HHmmss") & ".csv")

  End Sub
  Protected Sub hOnExportXLS(iSender As Object, iEventArgs As EventArgs) Handles _btnXls.Click

    Dim sFolder As String = _gridview.pExportTemp.Replace("\", "/")
    If Not sFolder.Last = "/" Then : sFolder &= "/" : End If
    Dim sFolderPath As String = HttpContext.Current.Server.MapPath(sFolder)
    Dim sName As String = Guid.NewGuid.ToString & ".xls"

    ' Create Directory
    BS_Tools.BS_System.FileSystem.mCreateDirectoryIfNotExists(sFolderPath)

    ' Create Export
    Dim oTable As New BRIGHT_Framework.NControls.NGridview.NRender.Table(_gridview, True)
    Call oTable.mSaveXLS(sFolderPath & sName)

    ' Download (Use path/name without slash)
    _gridview.pExportFile = sFolder.Substring(1) & sName
    Call mDownload(_gridview.pExportFile, "Export-" & Date.Now.ToString("yyyyMMdd-HHmmss") & ".xls")

  End Sub
  Protected Sub hOnExportPDF(iSender As Object, iEventArgs As EventArgs) Handles _btnPdf.Click

    Dim sFolder As String = _gridview.pExportTemp.Replace("\", "/")
    If Not sFolder.Last = "/" Then : sFolder &= "/" : End If
    Dim sFolderPath As String = HttpContext.Current.Server.MapPath(sFolder)
    Dim sName As String = Guid.NewGuid.ToString & ".pdf"

    ' Create Directory
    BS_Tools.BS_System.FileSystem.mCreateDirectoryIfNotExists(sFolderPath)

    ' Create Export
    Dim oTable As New BRIGHT_Framework.NControls.NGridview.NRender.Table(_gridview, True)
    Call oTable.mSavePDF(sFolderPath & sName)

    ' Download (Use path/name without slash)
    _gridview.pExportFile = sFolder.Substring(1) & sName
    Call mDownload(_gridview.pExportFile, "Export-" & Date.Now.ToString("yyyyMMdd-HHmmss") & ".pdf")

  End Sub

#End Region

#Region " Methods - Private "

  ''' <summary>
  ''' Fixed cell order in the single row: print, CSV, XLS, PDF, frame.
  ''' </summary>
  Private Sub mInitMain()

    ' Set Attributes
    Me.ID = _gridview.ID & "-export"

    ' Add Tables
    Me.Rows.Add(_ttrMain)

    ' Add Cells
    _ttrMain.Cells.Add(_ttdPrint)
    _ttrMain.Cells.Add(_ttdCsv)
    _ttrMain.Cells.Add(_ttdXls)
    _ttrMain.Cells.Add(_ttdPdf)
    _ttrMain.Cells.Add(_ttdFrame)

  End Sub
  ''' <summary>
  ''' pButtonType must name a type with a public parameterless constructor that is assignable to
  ''' NButton.Button. The print button's client script is fixed to return false.
  ''' </summary>
  Private Sub mInitPrint()

    ' Add
    _btnPrint = Activator.CreateInstance(_gridview.pButtonType)
    _btnPrint.ID = Me.ID & "-print"
    ' mGetHtmlUrl receives Me.Page, so the control must already be on a page when OnInit runs.
    _btnPrint.pIconPath = NGeneral.Image.mGetHtmlUrl(Me.Page, "BRIGHT_Framework.ExportPrint.png")
    _btnPrint.ToolTip = ValteVio.Language.GENERAL_EXPORT_PRINT
    _btnPrint.pScriptCustom = "return false;"

    ' Add To Cell
    _ttdPrint.Controls.Add(_btnPrint)

  End Sub
  Private Sub mInitCsv()

    ' Add
    _btnCsv = Activator.CreateInstance(_gridview.pButtonType)
    _btnCsv.ID = Me.ID & "-csv"
    _btnCsv.pIconPath = NGeneral.Image.mGetHtmlUrl(Me.Page, "BRIGHT_Framework.ExportCsv.png")
    _btnCsv.ToolTip = ValteVio.Language.GENERAL_EXPORT_CSV
    _btnCsv.pEnableSync = True

    ' Add To Cell
    _ttdCsv.Controls.Add(_btnCsv)

  End Sub
  Private Sub mInitXls()

    ' Add
    _btnXls = Activator.CreateInstance(_gridview.pButtonType)
    _btnXls.ID = Me.ID & "-xls"
    _btnXls.pIconPath = NGeneral.Image.mGetHtmlUrl(Me.Page, "BRIGHT_Framework.ExportXls.png")
    _btnXls.ToolTip = ValteVio.Language.GENERAL_EXPORT_XLS
    _btnXls.pEnableSync = True

    ' Add To Cell
    _ttdXls.Controls.Add(_btnXls)

  End Sub
  Private Sub mInitPdf()

    ' Add
    _btnPdf = Activator.CreateInstance(_gridview.pButtonType)
    _btnPdf.ID = Me.ID & "-pdf"
    _btnPdf.pIconPath = NGeneral.Image.mGetHtmlUrl(Me.Page, "BRIGHT_Framework.ExportPdf.png")
    _btnPdf.ToolTip = ValteVio.Language.GENERAL_EXPORT_PDF
    _btnPdf.pEnableSync = True

    ' Add To Cell
    _ttdPdf.Controls.Add(_btnPdf)

  End Sub
  Private Sub mInitFrame()

    ' Add
    _ifrFrame.TagName = "iframe"
    _ifrFrame.Attributes.Add("class", "sDefaultHide")

    ' Add To Cell
    _ttdFrame.Controls.Add(_ifrFrame)

  End Sub

  ''' <summary>
  ''' Tags the table, each button and the frame with bs-master (the gridview's ClientID) and a bs-id
  ''' role name, tying every element to its gridview on the client.
  ''' </summary>
  Private Sub mUpdateAttributes()

    ' Table
    Me.Attributes.Add("bs-master", _gridview.ClientID)
    Me.Attributes.Add("bs-id", "export-table")
    _btnPrint.Attributes.Add("bs-master", _gridview.ClientID)
    _btnPrint.Attributes.Add("bs-id", "export-print")
    _btnCsv.Attributes.Add("bs-master", _gridview.ClientID)
    _btnCsv.Attributes.Add("bs-id", "export-csv")
    _btnXls.Attributes.Add("bs-master", _gridview.ClientID)
    _btnXls.Attributes.Add("bs-id", "export-xls")
    _btnPdf.Attributes.Add("bs-master", _gridview.ClientID)
    _btnPdf.Attributes.Add("bs-id", "export-pdf")

    ' Frame
    _ifrFrame.Attributes.Add("bs-master", _gridview.ClientID)
    _ifrFrame.Attributes.Add("bs-id", "export-frame")

  End Sub
  ''' <summary>
  ''' The table shows if any of the four flags is set. For example, with only XLS enabled, the table
  ''' and XLS cell show and the print, CSV and PDF cells are hidden. The frame cell has no flag of
  ''' its own and shows whenever the table does.
  ''' </summary>
  Private Sub mUpdateTable()

    ' Visible
    Me.Visible = _gridview.pExportPrintEnabledYN Or _gridview.pExportCsvEnabledYN Or _gridview.pExportPdfEnabledYN Or _gridview.pExportXlsEnabledYN
    _ttdPrint.Visible = _gridview.pExportPrintEnabledYN
    _ttdCsv.Visible = _gridview.pExportCsvEnabledYN
    _ttdXls.Visible = _gridview.pExportXlsEnabledYN
    _ttdPdf.Visible = _gridview.pExportPdfEnabledYN

  End Sub
  ''' <summary>
  ''' All three buttons share one script that looks up the gridview's client object by ClientID and
  ''' returns its mExport(iEvent), so the script itself carries no format.
  ''' </summary>
  Private Sub mUpdateButtons()

    ' Csv
    _btnCsv.pScriptCustom = "return BSGlobal.mGetObjectById('" & _gridview.ClientID & "').mExport(iEvent);"

    ' Xls
    _btnXls.pScriptCustom = "return BSGlobal.mGetObjectById('" & _gridview.ClientID & "').mExport(iEvent);"

    ' Pdf
    _btnPdf.pScriptCustom = "return BSGlobal.mGetObjectById('" & _gridview.ClientID & "').mExport(iEvent);"

  End Sub
  Private Sub mUpdateFrame()

    ' Attributes
    _ifrFrame.ID = "iframe"
    _ifrFrame.Attributes.Add("name", "download")

  End Sub

  ''' <summary>
  ''' iFilePath is app-relative without the leading "~". The file is sent as an attachment named
  ''' iFileName and the request is then ended, so the page is not rendered after it. A missing file
  ''' yields an alert script instead.
  ''' </summary>
  Private Sub mDownload(iFilePath As String, iFileName As String)

    Try
      ' Init
      Dim sPath As String = Me.Page.Server.MapPath("~" & iFilePath)

      If Not sPath Is Nothing AndAlso IO.File.Exists(sPath) Then

        ' Get file type
        Dim sContentType As String = NTools.NSystem.MimeMapping.mGetMimeType(sPath, False)

        ' Read File From The Server
        Dim oFileStream As FileStream = New FileStream(sPath, FileMode.Open)
        Dim oBuffer(CType(oFileStream.Length, Integer) - 1) As Byte
        oFileStream.Read(oBuffer, 0, oFileStream.Length)
        oFileStream.Close()

        ' Add Header
        Me.Page.Response.ContentType = sContentType
        Me.Page.Response.AppendHeader("content-disposition", "attachment; filename=""" & iFileName & """")

        ' Write File
        Me.Page.Response.BinaryWrite(oBuffer)
        Me.Page.Response.Flush()

        ' Only Works With CompleteRequest()
        Me.Page.Response.SuppressContent = True
        ' SuppressContent drops any further page output, and CompleteRequest jumps to the end of
        ' the pipeline, so nothing is appended after the flushed file bytes.
        HttpContext.Current.ApplicationInstance.CompleteRequest()

      Else

        ' Add Script
        Call Me.Page.Response.Write("<script language='javascript'>alert('Failed downloading..');</script>")
        Me.Page.Response.Flush()

        ' Only Works With CompleteRequest()
        Me.Page.Response.SuppressContent = True
        HttpContext.Current.ApplicationInstance.CompleteRequest()

      End If

    Catch oEx As Threading.ThreadAbortException
      ' Empty Only Works With CompleteRequest()

    Catch oEx As Exception
      ' A ThreadAbortException is swallowed above; any other exception is logged with the
      ' request's absolute URL, and the method returns normally.
      Call BRIGHT_Framework_Lib_Log.Log.mWrite(EState.FAILED, "Failed downloading file with url '" & Me.Page.Request.Url.AbsoluteUri & "'. [" & oEx.ToString & "]")
      Exit Sub

    End Try

  End Sub

#End Region

End Class

End Namespace
