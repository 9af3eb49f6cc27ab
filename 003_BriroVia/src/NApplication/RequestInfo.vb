' Records timing and paged memory for one service call and writes the captured request and
' response XML to files. RequestInspector.AfterReceiveRequest constructs it with itself, and
' BeforeSendReply calls mSaveDetails, which reads the text the inspector stored in between. Files
' are written only when logging is enabled and pHandler has been set; a set pSessionId sends them
' to a per-session folder instead of a per-day one.
Imports BriroVia.NApplication
Imports BRIGHT_Framework.BS_Tools
Imports BRIGHT_Framework_Lib_Log
Imports System.IO
Imports System.Xml.Linq

Namespace NApplication
Public Class RequestInfo

    Private _dateTimeBegin As DateTime
    Private _dateTimeEnd As DateTime
    Private _memoryStart As Decimal
    Private _memoryEnd As Decimal
    Private _requestInspector As NApplication.RequestInspector
    Private _sessionId As String
    Private _handler As Type

    Public Sub New(ByVal iRequestInspector As NApplication.RequestInspector)
        _dateTimeBegin = DateTime.Now
        ' Paged memory in megabytes: 52,428,800 bytes divides to 50, and Decimal keeps any
        ' fraction.
        _memoryStart = Process.GetCurrentProcess().PagedMemorySize64 / 1024 / 1024
        _requestInspector = iRequestInspector
    End Sub

    Public Function mGetHandlerName() As String
        Dim lNamespace As String = Me._handler.Namespace
        ' Returns the last segment of the handler's namespace: for A.B.Search this yields Search.
        ' A namespace with no dot is returned whole, because LastIndexOf gives -1.
        Return lNamespace.Substring(lNamespace.LastIndexOf(".") + 1)
    End Function

    Public Sub mSaveDetails()
        If Memory.pSettings.pLogEnabled = True AndAlso pHandler IsNot Nothing Then
            Try
                _dateTimeEnd = DateTime.Now
                _memoryEnd = Process.GetCurrentProcess().PagedMemorySize64 / 1024 / 1024
                'Build path
                Dim lPath As String = BS_System.Application.pCurrentFolder
                If _sessionId IsNot Nothing Then
                    lPath &= "Soap\Session\" + _sessionId
                Else
                    lPath &= "Soap\General\" & _dateTimeBegin.ToString("yyyy-MM-dd")
                End If
                lPath &= "\"
                'Create directory if not exists
                BS_System.FileSystem.mCreateDirectoryIfNotExists(lPath)
                'Build filename
                Dim lFileName As String = _dateTimeBegin.ToString("HHmmss-fffffff")
                If _handler IsNot Nothing Then
                    lFileName &= "-" & mGetHandlerName()
                End If
                lFileName &= "-?"
                Dim lFilePath As String = lPath & lFileName.Replace("?", "RQ") & ".xml"
                ' If no request or response was captured, or the text is not well-formed XML,
                ' Parse throws; the exception is caught and logged, and any file not yet written
                ' is skipped.
                XDocument.Parse(mGetContentRequest()).Document.Save(lFilePath)
                lFilePath = lPath & lFileName.Replace("?", "RS") & ".xml"
                XDocument.Parse(mGetContentResponse()).Document.Save(lFilePath)
            Catch ex As Exception
                Log.mWrite(NEnums.EState.Error, ex)
            End Try
        End If
    End Sub

    Private Function mGetContentRequest() As String
        Dim _Request As String = Nothing
        If Me._requestInspector IsNot Nothing Then _Request = Me._requestInspector.pRequest
        Return _Request
    End Function

    Private Function mGetContentResponse() As String
        Dim _Response As String = Nothing
        If Me._requestInspector IsNot Nothing Then _Response = Me._requestInspector.pResponse
        Return _Response
    End Function

    Protected Friend ReadOnly Property pDateTimeBegin As DateTime
        Get
            Return _dateTimeBegin
        End Get
    End Property

    Protected Friend ReadOnly Property pDateTimeEnd As DateTime
        Get
            Return _dateTimeEnd
        End Get
    End Property

    Protected Friend Property pSessionId As String
        Get
            Return _sessionId
        End Get
        Set(value As String)
            _sessionId = value
        End Set
    End Property

    'Handler
    Protected Friend Property pHandler As Type
        Get
            Return _handler
        End Get
        Set(value As Type)
            _handler = value
        End Set
    End Property

End Class
End Namespace
