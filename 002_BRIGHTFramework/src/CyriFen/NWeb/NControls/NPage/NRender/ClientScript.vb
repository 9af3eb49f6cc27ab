' Collects stylesheet, script and inline-style resources from controls and turns them into page
' output when mUpdate runs. mAddResource and mAddStyle add SResource entries to a private list,
' and file entries are deduplicated through the pCache set. On a full request mUpdate writes link,
' script and style tags into the control's Text. During an async postback it registers script
' blocks and includes with the ScriptManager instead. There it first registers a small browser
' function, ClientScript, which the later blocks call to add link and style elements to the head.
' Resources added after mUpdate has run are not part of its output.
Imports System.IO
Imports System.Text
Imports System.Web
Imports System.Web.UI
Imports BRIGHT_Framework.NWeb.NControls.NPage.NHandler
Imports BRIGHT_Framework.NWeb.NControls.NPage.NHandler.ScriptHandler
Namespace BRIGHT_Framework.NWeb.NControls.NPage.NRender
    Public Class ClientScript
        Inherits Web.UI.LiteralControl

#Region "Fields - Private"
        ''' <summary>
        ''' Set only by the constructor; every ScriptManager registration uses it as the owning
        ''' page.
        ''' </summary>
        Private _page As Page
        ''' <summary>
        ''' Holds file entries from mAddResource and inline entries from mAddStyle; mUpdate both
        ''' reads and shrinks this list.
        ''' </summary>
        Private _resources As IList(Of SResource) = New List(Of SResource)
        Private _isCompressEnabled As Boolean?
        Private _isPreRendered As Boolean
#End Region

#Region "Methods"
        ''' <summary>
        ''' Runs three passes over the collected resources: stylesheet files, script files, then
        ''' inline styles. Async output must go through ScriptManager registrations, because Text
        ''' changes are only rendered on a full request.
        ''' </summary>
        Protected Friend Sub mUpdate()

            ' The helper is registered under the fixed key "ClientScript", so it is added at most
            ' once per request for this type. The 'link' and 'style' blocks below depend on it.
            If pPage.pScriptManager IsNot Nothing Then
                If pPage.pScriptManager.IsInAsyncPostBack Then
                    Dim tScript As String = ""
                    tScript += vbNewLine + "function ClientScript(iType, iData)"
                    tScript += vbNewLine + "{"
                    tScript += vbNewLine + vbTab + "if(iType == 'link')"
                    tScript += vbNewLine + vbTab + "{"
                    tScript += vbNewLine + vbTab + vbTab + "var tLink = document.createElement('link');"
                    tScript += vbNewLine + vbTab + vbTab + "tLink.rel = 'stylesheet';"
                    tScript += vbNewLine + vbTab + vbTab + "tLink.type = 'text/css';"
                    tScript += vbNewLine + vbTab + vbTab + "tLink.href = iData;"
                    tScript += vbNewLine + vbTab + vbTab + "if (document.head && ('appendChild' in document.head))"
                    tScript += vbNewLine + vbTab + vbTab + "{"
                    tScript += vbNewLine + vbTab + vbTab + vbTab + "document.head.appendChild(tLink);"
                    tScript += vbNewLine + vbTab + vbTab + "} else"
                    tScript += vbNewLine + vbTab + vbTab + "{"
                    tScript += vbNewLine + vbTab + vbTab + vbTab + "document.getElementsByTagName('head')[0].appendChild(tLink);"
                    tScript += vbNewLine + vbTab + vbTab + "}"
                    tScript += vbNewLine + vbTab + "}"
                    tScript += vbNewLine + vbTab + "if(iType == 'style')"
                    tScript += vbNewLine + vbTab + "{"
                    tScript += vbNewLine + vbTab + vbTab + "var tStyle = document.createElement('style');"
                    tScript += vbNewLine + vbTab + vbTab + "tStyle.type = 'text/css';"
                    tScript += vbNewLine + vbTab + vbTab + "if(tStyle.styleSheet)"
                    tScript += vbNewLine + vbTab + vbTab + "{"
                    tScript += vbNewLine + vbTab + vbTab + vbTab + "tStyle.styleSheet.cssText = iData;"
                    tScript += vbNewLine + vbTab + vbTab + "}else{"
                    tScript += vbNewLine + vbTab + vbTab + vbTab + "tStyle.appendChild(document.createTextNode(iData));"
                    tScript += vbNewLine + vbTab + vbTab + "}"
                    tScript += vbNewLine + vbTab + vbTab + "if (document.head && ('appendChild' in document.head))"
                    tScript += vbNewLine + vbTab + vbTab + "{"
                    tScript += vbNewLine + vbTab + vbTab + vbTab + "document.head.appendChild(tStyle);"
                    tScript += vbNewLine + vbTab + vbTab + "} else"
                    tScript += vbNewLine + vbTab + vbTab + "{"
                    tScript += vbNewLine + vbTab + vbTab + vbTab + "document.getElementsByTagName('head')[0].appendChild(tStyle);"
                    tScript += vbNewLine + vbTab + vbTab + "}"
                    tScript += vbNewLine + vbTab + "}"
                    tScript += vbNewLine + "}"
                    ScriptManager.RegisterClientScriptBlock(_page, Me.GetType(), "ClientScript", tScript, True)
                End If
            End If

            ' In inline mode each file is read and embedded. A file that throws while being read
            ' stays in _resources and is handled by the URL passes below.
            If _resourcesInline Then

                ' ToList takes a snapshot, so Remove and mAddStyle can change _resources inside
                ' the loop. Non-framework files come first here, the reverse of the URL pass.
                For Each tResource In (From q In _resources Where q.Type = "css" Order By q.IsFramework, q.File).ToList

                    Try
                        ' A control marks the file as a manifest resource of this assembly; with
                        ' no control it is a path resolved through Server.MapPath.
                        If tResource.Control IsNot Nothing Then

                            Using tStream = GetType(ClientScript).Assembly.GetManifestResourceStream(tResource.File),
                                tStreamReader = New StreamReader(tStream)
                                ' The file becomes an unnamed style entry, so its text is written
                                ' as raw CSS in the inline-style pass.
                                mAddStyle(tResource.Control, Nothing, tStreamReader.ReadToEnd)
                            End Using

                        End If

                        If tResource.Control Is Nothing Then

                            Using tStream = File.OpenRead(HttpContext.Current.Server.MapPath(tResource.File)),
                                tStreamReader = New StreamReader(tStream)
                                mAddStyle(tResource.Control, Nothing, tStreamReader.ReadToEnd)
                            End Using

                        End If

                        ' Reached only when reading succeeded, so the URL pass further down skips
                        ' this file.
                        _resources.Remove(tResource)
                    Catch ex As Exception

                    End Try

                Next

                For Each tResource In (From q In _resources Where q.Type = "js" Order By q.IsFramework, q.File).ToList

                    Try
                        If tResource.Control IsNot Nothing Then

                            Using tStream = GetType(ClientScript).Assembly.GetManifestResourceStream(tResource.File),
                                tStreamReader = New StreamReader(tStream)
                                Dim tJs As String = tStreamReader.ReadToEnd
                                ' During an async postback the script text is sent as a registered
                                ' block keyed by file name; otherwise it is appended to Text.
                                If pPage.pScriptManager IsNot Nothing AndAlso pPage.pScriptManager.IsInAsyncPostBack Then
                                    ScriptManager.RegisterClientScriptBlock(_page, Me.GetType(), tResource.File, tJs, True)
                                Else
                                    Text += vbNewLine + "<script type=""text/javascript"" />"
                                    Text += vbNewLine + tJs
                                    Text += vbNewLine + "</script>"
                                End If
                            End Using

                        End If
                        If tResource.Control Is Nothing Then

                            Using tStream = File.OpenRead(HttpContext.Current.Server.MapPath(tResource.File)),
                                tStreamReader = New StreamReader(tStream)
                                Dim tJs As String = tStreamReader.ReadToEnd
                                If pPage.pScriptManager IsNot Nothing AndAlso pPage.pScriptManager.IsInAsyncPostBack Then
                                    ScriptManager.RegisterClientScriptBlock(_page, Me.GetType(), tResource.File, tJs, True)
                                Else
                                    Text += vbNewLine + "<script type=""text/javascript"" />"
                                    Text += vbNewLine + tJs
                                    Text += vbNewLine + "</script>"
                                End If
                            End Using

                        End If

                        ' As with stylesheets, only scripts that were read without an exception
                        ' are dropped from the URL pass.
                        _resources.Remove(tResource)

                    Catch ex As Exception

                    End Try
                Next
            End If

            ' Files left over are turned into handler entries, framework files first. Type is
            ' ClientScript for embedded files and Nothing for files on disk.
            Dim tScriptFiles = (From q In _resources Where q.Type = "css" Order By q.IsFramework Descending, q.File Select New With {.File = q.File, .Control = q.Control IsNot Nothing} Distinct).Select(Function(r) New ScriptHandler.SScriptFile With {.FileName = r.File, .Type = If(r.Control, GetType(ClientScript), Nothing)}).ToArray
            ' mGetWebResourceUrls maps the entries to the URLs emitted below.
            Dim tUrls = mGetWebResourceUrls(EScriptType.CSS, mIsCompressEnabled, tScriptFiles)

            For Each tUrl In tUrls
                ' A full request gets a plain link tag. An async postback instead calls the
                ' browser helper, keyed by the URL, so each stylesheet is injected once.
                If pPage.pScriptManager Is Nothing OrElse (Not pPage.pScriptManager.IsInAsyncPostBack) Then
                    Text += vbNewLine + "<link type=""text/css"" rel=""stylesheet"" href=""" + tUrl + """ />"
                End If
                If pPage.pScriptManager IsNot Nothing Then
                    If pPage.pScriptManager.IsInAsyncPostBack Then
                        Dim tItem As String = "ClientScript('link', '" & tUrl & "');"
                        ScriptManager.RegisterClientScriptBlock(_page, Me.GetType(), tUrl, tItem, True)
                    End If
                End If
            Next

            ' Embedded scripts are resolved against the control's own type when its assembly name
            ' starts with "CyriFen-Web", otherwise against ClientScript.
            Dim tJsScriptFiles = (From q In _resources Where q.Type = "js" Order By q.IsFramework Descending, q.File Select New With {.File = q.File, .Control = q.Control} Distinct).Select(Function(r) New ScriptHandler.SScriptFile With {.FileName = r.File, .Type = If(r.Control IsNot Nothing, (If(r.Control.GetType.Assembly.FullName.StartsWith("CyriFen-Web"), r.Control.GetType, GetType(ClientScript))), Nothing)}).ToArray
            Dim tJsUrls = mGetWebResourceUrls(EScriptType.JS, mIsCompressEnabled, tJsScriptFiles)
            Dim tScriptManager As ScriptManager = pPage.pScriptManager

            For Each tUrl In tJsUrls
                ' With a ScriptManager on a full request, the URL is added to its Scripts
                ' collection rather than written as a tag.
                If Not pPage.pScriptManager Is Nothing AndAlso Not pPage.pScriptManager.IsInAsyncPostBack Then
                    Dim tItem As New ScriptReference(tUrl)
                    tScriptManager.Scripts.Add(tItem)
                End If

                If pPage.pScriptManager IsNot Nothing Then
                    If pPage.pScriptManager.IsInAsyncPostBack Then
                        ' During an async postback the URL is registered as an include, keyed by
                        ' the URL itself.
                        ScriptManager.RegisterClientScriptInclude(_page, Me.GetType(), tUrl, tUrl)
                    End If
                End If

                ' A plain script tag is written only when the page has no ScriptManager.
                If pPage.pScriptManager Is Nothing Then
                    Text += vbNewLine + "<script type=""text/javascript"" src=""" + tUrl + """></script>"
                End If

            Next

            Dim tStringBuilder As New StringBuilder()
            Dim tStringWriter = New StringWriter(tStringBuilder)


            ' Groups style entries by Name, framework entries first. Nothing appears as one group
            ' for raw CSS.
            For Each tType In (From q In _resources Where q.Type = "style" Order By q.IsFramework Descending Select q.Name Distinct).ToArray
                Dim tStyleType As String = tType
                If tStyleType Is Nothing Then
                    ' VB string "=" treats Nothing and "" as equal, so this joins all unnamed
                    ' entries and any entries named "".
                    tStringWriter.WriteLine(String.Join(vbNewLine, (From q In _resources Where q.Type = "style" AndAlso q.Name = tStyleType Select q.Content).ToArray))
                End If
                If tStyleType IsNot Nothing Then
                    ' For a named entry only the first matching Content is used, written as a rule
                    ' whose selector is the name.
                    Dim tContent As String = (From q In _resources Where q.Type = "style" AndAlso q.Name = tStyleType Select q.Content).FirstOrDefault
                    tStringWriter.WriteLine(tStyleType)
                    tStringWriter.WriteLine("{")
                    ' Splits declarations onto lines, e.g. "color:red;margin:0" becomes
                    ' "color:red;", newline, "margin:0".
                    tStringWriter.WriteLine(tContent.Replace(";", ";" + vbNewLine))
                    tStringWriter.WriteLine("}")
                End If

            Next

            Dim tInlineTemp = tStringBuilder.ToString()

            ' mIsCompressEnabled returns True, so any non-empty inline CSS is passed through the
            ' YUI CssCompressor.
            If mIsCompressEnabled() AndAlso Not String.IsNullOrEmpty(tInlineTemp) Then

                tInlineTemp = (New Yahoo.Yui.Compressor.CssCompressor()).Compress(tInlineTemp)

            End If

            If pPage.pScriptManager Is Nothing OrElse (Not pPage.pScriptManager.IsInAsyncPostBack) Then
                ' On a full request the style element is written even when tInlineTemp is empty.
                Text += vbNewLine + "<style type=""text/css"">" + vbNewLine + tInlineTemp + vbNewLine + "</style>"
            End If

            If pPage.pScriptManager IsNot Nothing Then
                If pPage.pScriptManager.IsInAsyncPostBack Then
                    If Not String.IsNullOrEmpty(tInlineTemp) Then
                        ' Backslashes are escaped first so that the backslashes added for quotes
                        ' and line ends are not doubled. For example, a:'x' becomes a:\'x\'.
                        tInlineTemp = tInlineTemp.Replace("\", "\\")
                        tInlineTemp = tInlineTemp.Replace("'", "\'")
                        ' A backslash before each line break continues the single-quoted
                        ' JavaScript string across lines.
                        tInlineTemp = tInlineTemp.Replace(vbNewLine, "\" + vbNewLine)
                        Dim tItem As String = "ClientScript('style', '" & tInlineTemp & " ');"
                        ' The key is the MD5 of the whole call, so an identical style block is
                        ' registered once, and changed CSS gets a new key.
                        Dim tKey As String = Tools.Encryptie.MD5Generator.mGetMD5(tItem)
                        ScriptManager.RegisterClientScriptBlock(_page, Me.GetType(), tKey, tItem, True)
                    End If
                End If
            End If

        End Sub

        ''' <summary>
        ''' Registers a file once per pCache lifetime. A repeat of the same path returns before
        ''' anything is added, even if the control or iIsFramework differ.
        ''' </summary>
        Public Sub mAddResource(ByVal iControl As Web.UI.Control, ByVal iFile As String, Optional ByVal iIsFramework As Boolean = False)

            If pCache.Contains(iFile) Then
                Exit Sub
            End If

            pCache.Add(iFile)

            Dim tResource As New SResource
            tResource.Control = iControl
            tResource.File = iFile
            ' The type is the lowercased text after the last dot, e.g. "Scripts/App.JS" gives
            ' "js". A name with no dot gives LastIndexOf -1, so the whole lowercased name is used.
            tResource.Type = tResource.File.ToLower.Substring(tResource.File.LastIndexOf(".") + 1)
            tResource.IsFramework = iIsFramework
            _resources.Add(tResource)

        End Sub

        ''' <summary>
        ''' Adds inline CSS without any deduplication. A Nothing name means raw CSS text; any other
        ''' name becomes the selector of a rule built from iContent.
        ''' </summary>
        Public Sub mAddStyle(ByVal iControl As Web.UI.Control, ByVal iName As String, ByVal iContent As String)

            Dim tResource As New SResource
            tResource.Control = iControl
            tResource.Type = "style"
            tResource.Name = iName
            tResource.Content = iContent
            _resources.Add(tResource)

        End Sub

        ''' <summary>
        ''' Controls both the compression flag passed to mGetWebResourceUrls and the YUI compression
        ''' of inline CSS.
        ''' </summary>
        Public Function mIsCompressEnabled() As Boolean

            Return True

        End Function

#End Region

#Region "Properties"

        Private _resourcesInline As Boolean = False
        ''' <summary>
        ''' When True, mUpdate embeds file contents instead of referencing the files by URL.
        ''' </summary>
        Public Property pResourcesInline() As Boolean
            Get
                Return _resourcesInline
            End Get
            Set(ByVal inValue As Boolean)
                _resourcesInline = inValue
            End Set
        End Property

        Public ReadOnly Property pPage() As Page
            Get
                Return _page
            End Get
        End Property

        Private _cache As HashSet(Of String)
        ''' <summary>
        ''' Created on first use. When page session is available, the set is shared through
        ''' pPage("ClientScript"); otherwise it is local to this instance.
        ''' </summary>
        Public ReadOnly Property pCache() As HashSet(Of String)
            Get
                If _cache Is Nothing Then

                    Dim tIsPageSessionAvailableYN = pPage.pIsPageSessionAvailableYN
                    If tIsPageSessionAvailableYN Then
                        _cache = pPage("ClientScript")
                        If _cache Is Nothing Then
                            _cache = New HashSet(Of String)
                            pPage("ClientScript") = _cache
                        End If
                    End If
                    If Not tIsPageSessionAvailableYN Then
                        _cache = New HashSet(Of String)
                    End If

                    ' On a full request, or without a ScriptManager, the set is emptied. Only
                    ' async postbacks see files added by earlier requests that shared the same
                    ' set.
                    If pPage.pScriptManager Is Nothing OrElse Not pPage.pScriptManager.IsInAsyncPostBack Then
                        _cache.Clear()
                    End If

                End If


                Return _cache

            End Get
        End Property


#End Region

        ''' <summary>
        ''' File is set for entries from mAddResource; Name and Content are set for style entries.
        ''' Type is either the file extension or "style".
        ''' </summary>
        Private Class SResource
            Public Control As Web.UI.Control
            Public File As String
            Public Type As String
            Public Name As String
            Public Content As String
            Public IsFramework As Boolean
        End Class


        ''' <summary>
        ''' iPage supplies the ScriptManager, the session check and the cache slot that the other
        ''' members read.
        ''' </summary>
        Public Sub New(iPage As Page)
            _page = iPage
        End Sub

    End Class
End Namespace
