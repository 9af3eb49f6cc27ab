' Resolves a MIME type for a file or a byte array, and guesses an extension for a byte array. It
' combines a fixed extension-to-type table with content sniffing by the FindMimeFromData function
' in urlmon.dll. The shared constructor fills the table once, before any public method runs, and
' the lookups only read it after that. The path overload of mGetMimeType can answer from the table
' alone and otherwise sniffs up to 4096 bytes read from the file. The byte overload always sniffs
' the whole array, and mGetExtention chains that overload with a reverse search of the table's
' values. Failures inside both mGetMimeType overloads are logged at warning level and reach
' callers as Nothing.
Imports System.IO
Imports System.Runtime.InteropServices
Imports BRIGHT_Framework_Lib_Log


Namespace BRIGHT_Framework.NTools.NSystem
''' <summary>
''' Every member is Shared and no instance state exists, so callers use the class only through its
''' name.
''' </summary>
Public Class MimeMapping

#Region " Private Members "

    ' It is virtually impossible to find any of this documented, and there being no
    ' checked in source for this, its very unlikely that this will ever get fixed,
    ' so we're stuck with this DLL based solution! :(
    Private Declare Unicode Function FindMimeFromData Lib "urlmon.dll" (pBC As IntPtr, pwzUrl As String, pBuffer As Byte(), _
                                                                     cbSize As Integer, pwzMimeProposed As String, _
                                                                     dwMimeFlags As Integer, ByRef ppwzMimeOut As IntPtr, dwReserverd As Integer) As Integer

    ''' <summary>
    ''' Maps an extension written without a leading dot to its MIME type, for example "pdf" to
    ''' "application/pdf". It is assigned only in mInitExtensions, which the shared constructor
    ''' runs, and the shown methods only read it afterwards. Because the default string comparer is
    ''' used, key matching is case-sensitive.
    ''' </summary>
    Private Shared _extensions As IDictionary(Of String, String)

#End Region

    ''' <summary>
    ''' Runs once, before the first access to any Shared member, so both mGetMimeType overloads and
    ''' mGetExtention always see a filled table. If an Add in mInitExtensions threw, for example on
    ''' a repeated key, type initialization would fail. Every later use of the class would then
    ''' throw TypeInitializationException.
    ''' </summary>
    Shared Sub New()
        mInitExtensions()
    End Sub

    ''' <summary>
    ''' Check the mime Type By File Path
    ''' </summary>
    ''' <param name="iFilePath">The Path of The File <c>string iPath</c></param>
    ''' <param name="iOrignal">The File Must Have Original Extention <c>bool iOrignal</c> else False will check whether the extention is True , if the extention is not correct the function will return the Mimt Type By <c>Bytes</c></param>
    ''' <returns>return the Mime Type  <c>string</c> if exist else "" </returns>
    Public Shared Function mGetMimeType(iFilePath As String, iOrignal As Boolean) As String
        ' Starts as Nothing so that the byte sniffing below runs only when the extension lookup
        ' found nothing. It is also what the caller receives when the file does not exist or an
        ' exception was logged.
        Dim vRetVal As String = Nothing

        ' The single Catch below covers failures such as a null or malformed path, a denied read,
        ' an oversized file or a failing native call. In each of these cases the caller gets
        ' Nothing instead of an exception.
        Try
            Dim vFileInfo As New FileInfo(iFilePath)
            ' A missing file, or a path that names a directory, skips both lookups and returns
            ' Nothing without logging anything.
            If vFileInfo.Exists Then
                ' When iOrignal is True, the name is never consulted and the type comes only from
                ' the file's bytes; when it is False, the extension is tried first. For example,
                ' "C:\data\Report.PDF" with iOrignal False gives ".PDF", then "pdf", then
                ' "application/pdf", and the file is never opened.
                If Not iOrignal Then
                    ' FileInfo.Extension keeps only the text from the last dot on, so
                    ' "app.exe.config" yields ".config", which maps to "application/xml". A name
                    ' with no dot yields an empty string, which is not a key and so sends control
                    ' to the sniffing branch. Lowercasing lets "Photo.PNG" and "photo.png" reach
                    ' the same "png" key.
                    Dim Extension = vFileInfo.Extension.ToLower()
                    ' Table keys carry no dot, so the leading dot is stripped before the lookup.
                    ' The StartsWith check guards the empty-extension case, where Substring(1) on
                    ' an empty string would throw ArgumentOutOfRangeException.
                    If Extension.StartsWith(".") Then
                        Extension = Extension.Substring(1)
                    End If

                    ' An extension missing from the table leaves vRetVal as Nothing, which is the
                    ' condition that triggers the content check below.
                    If _extensions.ContainsKey(Extension) Then
                        vRetVal = _extensions(Extension)
                    End If
                End If

                ' Reached when iOrignal is True, when the extension is not in the table, or when
                ' the file has no extension at all.
                If vRetVal Is Nothing Then

                    'The MIME type classification is based on the first 256 bytes of a file…
                    Dim vBufferSize As Integer = CInt(vFileInfo.Length())
                    ' Caps the read at 4096 bytes, so a 100-byte file gives 100 and a 1 MB file
                    ' gives 4096. CInt on the length runs first, so a file longer than
                    ' Integer.MaxValue bytes raises an OverflowException; the Catch logs it and
                    ' the result is Nothing.
                    vBufferSize = System.Math.Min(4096, vBufferSize)
                    ' Visual Basic array bounds are upper indices, so this allocates vBufferSize +
                    ' 1 bytes. The extra trailing byte stays zero and lies outside the cbSize
                    ' passed to the native call.
                    Dim vFileHeader As Byte() = New Byte(vBufferSize) {}

                    ' Opens the file read-only just for the header read. If another process holds
                    ' the file with an exclusive lock, this throws, and the Catch turns that into
                    ' a logged warning and a Nothing result.
                    Dim vStream As New FileStream(vFileInfo.FullName, FileMode.Open, FileAccess.Read)

                    'but we read in 4096...
                    vStream.Read(vFileHeader, 0, vBufferSize)
                    ' Closes the stream right after the read, so the file handle is not held
                    ' during the native call, which needs only the in-memory buffer.
                    vStream.Close()

                    ' Receives the address of a string that FindMimeFromData allocates; it is
                    ' passed ByRef so the native side can write that address into it. The call
                    ' below passes no bind context, no proposed type, flags 0 and a reserved 0, so
                    ' the answer rests on the buffer's content.
                    Dim vRetValPtr As New IntPtr()

                    'If the pwzUrl parameter is specified, the pBuffer parameter can be NULL; the pwzUrl parameter is ignored when the pBuffer parameter is specified.
                    Dim vError As Integer = FindMimeFromData(IntPtr.Zero, iFilePath, vFileHeader, vBufferSize, Nothing, 0, vRetValPtr, 0)

                    ' A zero HRESULT means success. Any other value is turned into the matching
                    ' .NET exception and thrown, so the pointer is read only after a successful
                    ' call.
                    If vError <> 0 Then
                        Throw Marshal.GetExceptionForHR(vError)
                    End If

                    ' Copies the UTF-16 text, up to its terminating null, into a managed String.
                    ' This must happen before the native memory is released on the next line.
                    vRetVal = Marshal.PtrToStringUni(vRetValPtr)
                    ' FindMimeFromData allocates the returned string with the COM task allocator,
                    ' so the caller must free it. Skipping this would leave one native string
                    ' allocated per call.
                    Marshal.FreeCoTaskMem(vRetValPtr)
                End If
            End If
        Catch ex As Exception
            ' Logs through the framework's Log class at warning level. The exception is swallowed
            ' and the method still reaches its Return.
            Log.mWrite(NEnums.EState.Warn, ex)
        End Try
        ' Nothing means a missing file, an unknown extension followed by a failed sniff, or a
        ' logged failure.
        Return vRetVal
    End Function

    ''' <summary>
    ''' Guesses an extension, without a leading dot, for raw content. The bytes are sniffed by the
    ''' byte overload of mGetMimeType, and the resulting type is then searched for among the table's
    ''' values. Returns Nothing when sniffing fails or when no table entry has the sniffed type.
    ''' </summary>
    Public Shared Function mGetExtention(iBytes As Byte()) As String
        ' Overload resolution picks the byte-array overload because iBytes is Byte(), and the
        ' Nothing argument fills its optional path. A null iBytes throws inside that overload, is
        ' logged there and comes back as Nothing.
        Dim MimeType As String = mGetMimeType(iBytes, Nothing)
        Dim vRetVal As String = Nothing
        ' A Nothing from the sniffing step leads straight to a Nothing result, without touching
        ' the table.
        If MimeType IsNot Nothing Then
            ' Values.Contains uses ordinal, case-sensitive string equality, so the sniffed string
            ' must match a table value exactly. For example, "Application/xml" and
            ' "application/xml" count as two different values.
            If _extensions.Values.Contains(MimeType) Then
                ' This is a deferred LINQ query over the key/value pairs. It does not run until
                ' FirstOrDefault on the next statement enumerates it.
                Dim vExt = From x In _extensions Where x.Value = MimeType

                ' Many extensions share one type, so this takes whichever matching key the
                ' dictionary enumerates first. For example, "image/jpeg" matches "jpe", "jpeg" and
                ' "jpg", and "application/octet-stream" matches dozens of keys, so the caller gets
                ' one of them rather than a fixed preferred choice.
                vRetVal = vExt.Select(Function(x) x.Key).FirstOrDefault
            End If
        End If
        Return vRetVal
    End Function

    ''' <summary>
    ''' Sniffs the MIME type of an in-memory buffer. Unlike the path overload, it never consults the
    ''' extension table and passes the whole array instead of capping it at 4096 bytes. iFilePath is
    ''' only forwarded to the native call as its URL argument.
    ''' </summary>
    Public Shared Function mGetMimeType(iBytes As Byte(), Optional iFilePath As String = Nothing) As String

        ' Any exception here, including the NullReferenceException from a null iBytes or an
        ' HRESULT converted below, is logged and turned into a Nothing result.
        Try
            ' The full length is sent as cbSize, so a 10 MB array is handed over in full, and an
            ' empty array sends a size of 0.
            Dim vBufferSize As Integer = iBytes.Length

            'If the pwzUrl parameter is specified, the pBuffer parameter can be NULL; the pwzUrl parameter is ignored when the pBuffer parameter is specified.
            Dim vRetValPtr As New IntPtr()
            ' iFilePath may be Nothing, which the Unicode Declare marshals as a null string
            ' pointer. mGetExtention depends on this by always passing Nothing.
            Dim vError As Integer = FindMimeFromData(IntPtr.Zero, iFilePath, iBytes, vBufferSize, Nothing, 0, vRetValPtr, 0)

            ' Converting a non-zero HRESULT into an exception lets the single Catch below handle
            ' native and managed failures the same way.
            If vError <> 0 Then
                Throw Marshal.GetExceptionForHR(vError)
            End If

            ' The copy is taken first so that the managed string survives after FreeCoTaskMem
            ' releases the native buffer.
            Dim vRetVal As String = Marshal.PtrToStringUni(vRetValPtr)
            ' This follows the same ownership rule as the path overload: the caller frees the
            ' string the native call allocated.
            Marshal.FreeCoTaskMem(vRetValPtr)
            Return vRetVal

        Catch ex As Exception
            Log.mWrite(NEnums.EState.Warn, ex)
            ' Returning Nothing instead of rethrowing is what lets mGetExtention check only for
            ' Nothing.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills _extensions with a fixed list of extension and MIME-type pairs. Keys must be unique,
    ''' because Dictionary.Add throws ArgumentException on a repeat, and inside the shared
    ''' constructor that would make the whole class unusable. Keys are written without a leading dot
    ''' to match the trimming done in the path overload.
    ''' </summary>
    Private Shared Sub mInitExtensions()
        ' A fresh dictionary with the default comparer, so lookups compare keys exactly, including
        ' case.
        _extensions = New Dictionary(Of String, String)()
        ' Keys are plain strings, so extensions made of digits or starting with one, such as "323"
        ' or "3gp", work like any other. A file named "call.323" is looked up as "323" and gives
        ' "text/h323".
        _extensions.Add("323", "text/h323")
        _extensions.Add("3g2", "video/3gpp2")
        _extensions.Add("3gp", "video/3gpp")
        _extensions.Add("3gp2", "video/3gpp2")
        _extensions.Add("3gpp", "video/3gpp")
        _extensions.Add("7z", "application/x-7z-compressed")
        _extensions.Add("aa", "audio/audible")
        _extensions.Add("AAC", "audio/aac")
        ' Entries mapped to "application/octet-stream" give only a generic binary type. When
        ' mGetExtention sniffs that type, it can resolve to any of these keys, "aaf" among them.
        _extensions.Add("aaf", "application/octet-stream")
        _extensions.Add("aax", "audio/vnd.audible.aax")
        _extensions.Add("ac3", "audio/ac3")
        _extensions.Add("aca", "application/octet-stream")
        _extensions.Add("accda", "application/msaccess.addin")
        _extensions.Add("accdb", "application/msaccess")
        _extensions.Add("accdc", "application/msaccess.cab")
        _extensions.Add("accde", "application/msaccess")
        _extensions.Add("accdr", "application/msaccess.runtime")
        _extensions.Add("accdt", "application/msaccess")
        _extensions.Add("accdw", "application/msaccess.webapplication")
        _extensions.Add("accft", "application/msaccess.ftemplate")
        _extensions.Add("acx", "application/internet-property-stream")
        _extensions.Add("AddIn", "text/xml")
        _extensions.Add("ade", "application/msaccess")
        _extensions.Add("adobebridge", "application/x-bridge-url")
        _extensions.Add("adp", "application/msaccess")
        _extensions.Add("ADT", "audio/vnd.dlna.adts")
        _extensions.Add("ADTS", "audio/aac")
        _extensions.Add("afm", "application/octet-stream")
        _extensions.Add("ai", "application/postscript")
        ' A sniffed "audio/x-aiff" reverses only to "aif". By contrast, "audio/aiff" is shared by
        ' "aifc", "aiff" and "cdda", so reverse lookup picks one of those three.
        _extensions.Add("aif", "audio/x-aiff")
        _extensions.Add("aifc", "audio/aiff")
        _extensions.Add("aiff", "audio/aiff")
        _extensions.Add("air", "application/vnd.adobe.air-application-installer-package+zip")
        _extensions.Add("amc", "application/x-mpeg")
        'I'm not sure why this extension is missing, but the other x- versions exist, so I add this one.
        'see: http://www.freeformatter.com/mime-types-list.html#application-vnd.ms-application
        _extensions.Add("application", "application/x-ms-application")
        _extensions.Add("art", "image/x-jg")
        ' Many ASP.NET and tooling extensions from here on share "application/xml", so reverse
        ' lookup of that type returns one of them rather than "xml", which maps to "text/xml".
        _extensions.Add("asa", "application/xml")
        _extensions.Add("asax", "application/xml")
        _extensions.Add("ascx", "application/xml")
        _extensions.Add("asd", "application/octet-stream")
        _extensions.Add("asf", "video/x-ms-asf")
        _extensions.Add("ashx", "application/xml")
        _extensions.Add("asi", "application/octet-stream")
        _extensions.Add("asm", "text/plain")
        _extensions.Add("asmx", "application/xml")
        _extensions.Add("aspx", "application/xml")
        _extensions.Add("asr", "video/x-ms-asf")
        _extensions.Add("asx", "video/x-ms-asf")
        _extensions.Add("atom", "application/atom+xml")
        _extensions.Add("au", "audio/basic")
        _extensions.Add("avi", "video/x-msvideo")
        _extensions.Add("axs", "application/olescript")
        _extensions.Add("bas", "text/plain")
        _extensions.Add("bcpio", "application/x-bcpio")
        _extensions.Add("bin", "application/octet-stream")
        ' "bmp" and "dib" both map to "image/bmp", so a sniffed bitmap may come back from
        ' mGetExtention as either.
        _extensions.Add("bmp", "image/bmp")
        _extensions.Add("c", "text/plain")
        _extensions.Add("cab", "application/octet-stream")
        _extensions.Add("caf", "audio/x-caf")
        _extensions.Add("calx", "application/vnd.ms-office.calx")
        _extensions.Add("cat", "application/vnd.ms-pki.seccat")
        _extensions.Add("cc", "text/plain")
        _extensions.Add("cd", "text/plain")
        _extensions.Add("cdda", "audio/aiff")
        _extensions.Add("cdf", "application/x-cdf")
        _extensions.Add("cer", "application/x-x509-ca-cert")
        _extensions.Add("chm", "application/octet-stream")
        _extensions.Add("class", "application/x-java-applet")
        _extensions.Add("clp", "application/x-msclip")
        _extensions.Add("cmx", "image/x-cmx")
        _extensions.Add("cnf", "text/plain")
        _extensions.Add("cod", "image/cis-cod")
        ' This is the key reached by "app.exe.config" or "web.config" in the path overload,
        ' because only the part after the last dot is used.
        _extensions.Add("config", "application/xml")
        _extensions.Add("contact", "text/x-ms-contact")
        _extensions.Add("coverage", "application/xml")
        _extensions.Add("cpio", "application/x-cpio")
        _extensions.Add("cpp", "text/plain")
        _extensions.Add("crd", "application/x-mscardfile")
        _extensions.Add("crl", "application/pkix-crl")
        _extensions.Add("crt", "application/x-x509-ca-cert")
        _extensions.Add("cs", "text/plain")
        _extensions.Add("csdproj", "text/plain")
        _extensions.Add("csh", "application/x-csh")
        _extensions.Add("csproj", "text/plain")
        _extensions.Add("css", "text/css")
        _extensions.Add("csv", "text/csv")
        _extensions.Add("cur", "application/octet-stream")
        _extensions.Add("cxx", "text/plain")
        _extensions.Add("dat", "application/octet-stream")
        _extensions.Add("datasource", "application/xml")
        _extensions.Add("dbproj", "text/plain")
        _extensions.Add("dcr", "application/x-director")
        _extensions.Add("def", "text/plain")
        _extensions.Add("deploy", "application/octet-stream")
        _extensions.Add("der", "application/x-x509-ca-cert")
        _extensions.Add("dgml", "application/xml")
        _extensions.Add("dib", "image/bmp")
        _extensions.Add("dif", "video/x-dv")
        _extensions.Add("dir", "application/x-director")
        _extensions.Add("disco", "text/xml")
        ' "dll" has its own type here while "exe" below maps to the generic binary type. So
        ' "tool.dll" gives "application/x-msdownload" and "tool.exe" gives
        ' "application/octet-stream".
        _extensions.Add("dll", "application/x-msdownload")
        ' A key with a dot inside is never produced by the path lookup: "web.dll.config" is looked
        ' up as "config". It can still be returned by mGetExtention as a match for "text/xml".
        _extensions.Add("dll.config", "text/xml")
        _extensions.Add("dlm", "text/dlm")
        ' "application/msword" is shared by "doc", "dot", "wbk" and "wiz", so a sniffed Word type
        ' may reverse to any of these four.
        _extensions.Add("doc", "application/msword")
        _extensions.Add("docm", "application/vnd.ms-word.document.macroEnabled.12")
        ' Office Open XML types are long strings that mGetExtention compares exactly, so "docx" is
        ' returned only when the sniffer reports this exact text.
        _extensions.Add("docx", "application/vnd.openxmlformats-officedocument.wordprocessingml.document")
        _extensions.Add("dot", "application/msword")
        _extensions.Add("dotm", "application/vnd.ms-word.template.macroEnabled.12")
        _extensions.Add("dotx", "application/vnd.openxmlformats-officedocument.wordprocessingml.template")
        _extensions.Add("dsp", "application/octet-stream")
        _extensions.Add("dsw", "text/plain")
        _extensions.Add("dtd", "text/xml")
        _extensions.Add("dtsConfig", "text/xml")
        _extensions.Add("dv", "video/x-dv")
        _extensions.Add("dvi", "application/x-dvi")
        _extensions.Add("dwf", "drawing/x-dwf")
        _extensions.Add("dwp", "application/octet-stream")
        _extensions.Add("dxr", "application/x-director")
        _extensions.Add("eml", "message/rfc822")
        _extensions.Add("emz", "application/octet-stream")
        _extensions.Add("eot", "application/octet-stream")
        _extensions.Add("eps", "application/postscript")
        _extensions.Add("etl", "application/etl")
        _extensions.Add("etx", "text/x-setext")
        _extensions.Add("evy", "application/envoy")
        _extensions.Add("exe", "application/octet-stream")
        _extensions.Add("exe.config", "text/xml")
        _extensions.Add("fdf", "application/vnd.fdf")
        _extensions.Add("fif", "application/fractals")
        _extensions.Add("filters", "Application/xml")
        _extensions.Add("fla", "application/octet-stream")
        _extensions.Add("flr", "x-world/x-vrml")
        _extensions.Add("flv", "video/x-flv")
        _extensions.Add("fsscript", "application/fsharp-script")
        _extensions.Add("fsx", "application/fsharp-script")
        _extensions.Add("generictest", "application/xml")
        _extensions.Add("gif", "image/gif")
        _extensions.Add("group", "text/x-ms-group")
        _extensions.Add("gsm", "audio/x-gsm")
        _extensions.Add("gtar", "application/x-gtar")
        ' "archive.tar.gz" is looked up as "gz" and gives "application/x-gzip". "tgz" maps to
        ' "application/x-compressed" instead, so the two never reverse to each other.
        _extensions.Add("gz", "application/x-gzip")
        _extensions.Add("h", "text/plain")
        _extensions.Add("hdf", "application/x-hdf")
        _extensions.Add("hdml", "text/x-hdml")
        _extensions.Add("hhc", "application/x-oleobject")
        _extensions.Add("hhk", "application/octet-stream")
        _extensions.Add("hhp", "application/octet-stream")
        _extensions.Add("hlp", "application/winhlp")
        _extensions.Add("hpp", "text/plain")
        _extensions.Add("hqx", "application/mac-binhex40")
        _extensions.Add("hta", "application/hta")
        _extensions.Add("htc", "text/x-component")
        ' "text/html" is shared by "htm", "html", "hxt" and "shtml", so mGetExtention may return
        ' any of these for HTML content.
        _extensions.Add("htm", "text/html")
        _extensions.Add("html", "text/html")
        _extensions.Add("htt", "text/webviewhtml")
        _extensions.Add("hxa", "application/xml")
        _extensions.Add("hxc", "application/xml")
        _extensions.Add("hxd", "application/octet-stream")
        _extensions.Add("hxe", "application/xml")
        _extensions.Add("hxf", "application/xml")
        _extensions.Add("hxh", "application/octet-stream")
        _extensions.Add("hxi", "application/octet-stream")
        _extensions.Add("hxk", "application/xml")
        _extensions.Add("hxq", "application/octet-stream")
        _extensions.Add("hxr", "application/octet-stream")
        _extensions.Add("hxs", "application/octet-stream")
        _extensions.Add("hxt", "text/html")
        _extensions.Add("hxv", "application/xml")
        _extensions.Add("hxw", "application/octet-stream")
        _extensions.Add("hxx", "text/plain")
        _extensions.Add("i", "text/plain")
        _extensions.Add("ico", "image/x-icon")
        _extensions.Add("ics", "application/octet-stream")
        _extensions.Add("idl", "text/plain")
        _extensions.Add("ief", "image/ief")
        _extensions.Add("iii", "application/x-iphone")
        _extensions.Add("inc", "text/plain")
        _extensions.Add("inf", "application/octet-stream")
        _extensions.Add("inl", "text/plain")
        _extensions.Add("ins", "application/x-internet-signup")
        _extensions.Add("ipa", "application/x-itunes-ipa")
        _extensions.Add("ipg", "application/x-itunes-ipg")
        _extensions.Add("ipproj", "text/plain")
        _extensions.Add("ipsw", "application/x-itunes-ipsw")
        _extensions.Add("iqy", "text/x-ms-iqy")
        _extensions.Add("isp", "application/x-internet-signup")
        _extensions.Add("ite", "application/x-itunes-ite")
        _extensions.Add("itlp", "application/x-itunes-itlp")
        _extensions.Add("itms", "application/x-itunes-itms")
        _extensions.Add("itpc", "application/x-itunes-itpc")
        _extensions.Add("IVF", "video/x-ivf")
        _extensions.Add("jar", "application/java-archive")
        _extensions.Add("java", "application/octet-stream")
        _extensions.Add("jck", "application/liquidmotion")
        _extensions.Add("jcz", "application/liquidmotion")
        _extensions.Add("jfif", "image/pjpeg")
        _extensions.Add("jnlp", "application/x-java-jnlp-file")
        _extensions.Add("jpb", "application/octet-stream")
        _extensions.Add("jpe", "image/jpeg")
        _extensions.Add("jpeg", "image/jpeg")
        ' "image/jpeg" is shared by "jpe", "jpeg" and "jpg". "jfif" maps to "image/pjpeg", so it
        ' is never among the reverse matches for "image/jpeg".
        _extensions.Add("jpg", "image/jpeg")
        _extensions.Add("js", "application/x-javascript")
        _extensions.Add("jsx", "text/jscript")
        _extensions.Add("jsxbin", "text/plain")
        _extensions.Add("latex", "application/x-latex")
        _extensions.Add("library-ms", "application/windows-library+xml")
        _extensions.Add("lit", "application/x-ms-reader")
        _extensions.Add("loadtest", "application/xml")
        _extensions.Add("lpk", "application/octet-stream")
        _extensions.Add("lsf", "video/x-la-asf")
        _extensions.Add("lst", "text/plain")
        _extensions.Add("lsx", "video/x-la-asf")
        _extensions.Add("lzh", "application/octet-stream")
        _extensions.Add("m13", "application/x-msmediaview")
        _extensions.Add("m14", "application/x-msmediaview")
        _extensions.Add("m1v", "video/mpeg")
        _extensions.Add("m2t", "video/vnd.dlna.mpeg-tts")
        _extensions.Add("m2ts", "video/vnd.dlna.mpeg-tts")
        _extensions.Add("m2v", "video/mpeg")
        _extensions.Add("m3u", "audio/x-mpegurl")
        _extensions.Add("m3u8", "audio/x-mpegurl")
        _extensions.Add("m4a", "audio/m4a")
        _extensions.Add("m4b", "audio/m4b")
        _extensions.Add("m4p", "audio/m4p")
        _extensions.Add("m4r", "audio/x-m4r")
        _extensions.Add("m4v", "video/x-m4v")
        _extensions.Add("mac", "image/x-macpaint")
        _extensions.Add("mak", "text/plain")
        _extensions.Add("man", "application/x-troff-man")
        _extensions.Add("manifest", "application/x-ms-manifest")
        _extensions.Add("map", "text/plain")
        _extensions.Add("master", "application/xml")
        _extensions.Add("mda", "application/msaccess")
        _extensions.Add("mdb", "application/x-msaccess")
        _extensions.Add("mde", "application/msaccess")
        _extensions.Add("mdp", "application/octet-stream")
        _extensions.Add("me", "application/x-troff-me")
        _extensions.Add("mfp", "application/x-shockwave-flash")
        _extensions.Add("mht", "message/rfc822")
        _extensions.Add("mhtml", "message/rfc822")
        _extensions.Add("mid", "audio/mid")
        _extensions.Add("midi", "audio/mid")
        _extensions.Add("mix", "application/octet-stream")
        _extensions.Add("mk", "text/plain")
        _extensions.Add("mmf", "application/x-smaf")
        _extensions.Add("mno", "text/xml")
        _extensions.Add("mny", "application/x-msmoney")
        _extensions.Add("mod", "video/mpeg")
        _extensions.Add("mov", "video/quicktime")
        _extensions.Add("movie", "video/x-sgi-movie")
        _extensions.Add("mp2", "video/mpeg")
        _extensions.Add("mp2v", "video/mpeg")
        _extensions.Add("mp3", "audio/mpeg")
        ' "mp4" and "mp4v" share "video/mp4", and many MPEG extensions around here share
        ' "video/mpeg", so reverse lookups of these types have several candidates.
        _extensions.Add("mp4", "video/mp4")
        _extensions.Add("mp4v", "video/mp4")
        _extensions.Add("mpa", "video/mpeg")
        _extensions.Add("mpe", "video/mpeg")
        _extensions.Add("mpeg", "video/mpeg")
        _extensions.Add("mpf", "application/vnd.ms-mediapackage")
        _extensions.Add("mpg", "video/mpeg")
        _extensions.Add("mpp", "application/vnd.ms-project")
        _extensions.Add("mpv2", "video/mpeg")
        _extensions.Add("mqv", "video/quicktime")
        _extensions.Add("ms", "application/x-troff-ms")
        _extensions.Add("msi", "application/octet-stream")
        _extensions.Add("mso", "application/octet-stream")
        _extensions.Add("mts", "video/vnd.dlna.mpeg-tts")
        _extensions.Add("mtx", "application/xml")
        _extensions.Add("mvb", "application/x-msmediaview")
        _extensions.Add("mvc", "application/x-miva-compiled")
        _extensions.Add("mxp", "application/x-mmxp")
        _extensions.Add("nc", "application/x-netcdf")
        _extensions.Add("nsc", "video/x-ms-asf")
        _extensions.Add("nws", "message/rfc822")
        _extensions.Add("ocx", "application/octet-stream")
        _extensions.Add("oda", "application/oda")
        _extensions.Add("odc", "text/x-ms-odc")
        _extensions.Add("odh", "text/plain")
        _extensions.Add("odl", "text/plain")
        _extensions.Add("odp", "application/vnd.oasis.opendocument.presentation")
        _extensions.Add("ods", "application/oleobject")
        _extensions.Add("odt", "application/vnd.oasis.opendocument.text")
        _extensions.Add("one", "application/onenote")
        _extensions.Add("onea", "application/onenote")
        _extensions.Add("onepkg", "application/onenote")
        _extensions.Add("onetmp", "application/onenote")
        _extensions.Add("onetoc", "application/onenote")
        _extensions.Add("onetoc2", "application/onenote")
        _extensions.Add("orderedtest", "application/xml")
        _extensions.Add("osdx", "application/opensearchdescription+xml")
        _extensions.Add("p10", "application/pkcs10")
        _extensions.Add("p12", "application/x-pkcs12")
        _extensions.Add("p7b", "application/x-pkcs7-certificates")
        _extensions.Add("p7c", "application/pkcs7-mime")
        _extensions.Add("p7m", "application/pkcs7-mime")
        _extensions.Add("p7r", "application/x-pkcs7-certreqresp")
        _extensions.Add("p7s", "application/pkcs7-signature")
        _extensions.Add("pbm", "image/x-portable-bitmap")
        _extensions.Add("pcast", "application/x-podcast")
        _extensions.Add("pct", "image/pict")
        _extensions.Add("pcx", "application/octet-stream")
        _extensions.Add("pcz", "application/octet-stream")
        ' No other entry has "application/pdf", so a sniffed PDF always reverses to "pdf".
        _extensions.Add("pdf", "application/pdf")
        _extensions.Add("pfb", "application/octet-stream")
        _extensions.Add("pfm", "application/octet-stream")
        _extensions.Add("pfx", "application/x-pkcs12")
        _extensions.Add("pgm", "image/x-portable-graymap")
        _extensions.Add("pic", "image/pict")
        _extensions.Add("pict", "image/pict")
        _extensions.Add("pkgdef", "text/plain")
        _extensions.Add("pkgundef", "text/plain")
        _extensions.Add("pko", "application/vnd.ms-pki.pko")
        _extensions.Add("pls", "audio/scpls")
        _extensions.Add("pma", "application/x-perfmon")
        _extensions.Add("pmc", "application/x-perfmon")
        _extensions.Add("pml", "application/x-perfmon")
        _extensions.Add("pmr", "application/x-perfmon")
        _extensions.Add("pmw", "application/x-perfmon")
        ' "png" and "pnz" share "image/png", so PNG content may come back from mGetExtention as
        ' either key.
        _extensions.Add("png", "image/png")
        _extensions.Add("pnm", "image/x-portable-anymap")
        _extensions.Add("pnt", "image/x-macpaint")
        _extensions.Add("pntg", "image/x-macpaint")
        _extensions.Add("pnz", "image/png")
        _extensions.Add("pot", "application/vnd.ms-powerpoint")
        _extensions.Add("potm", "application/vnd.ms-powerpoint.template.macroEnabled.12")
        _extensions.Add("potx", "application/vnd.openxmlformats-officedocument.presentationml.template")
        _extensions.Add("ppa", "application/vnd.ms-powerpoint")
        _extensions.Add("ppam", "application/vnd.ms-powerpoint.addin.macroEnabled.12")
        _extensions.Add("ppm", "image/x-portable-pixmap")
        _extensions.Add("pps", "application/vnd.ms-powerpoint")
        _extensions.Add("ppsm", "application/vnd.ms-powerpoint.slideshow.macroEnabled.12")
        _extensions.Add("ppsx", "application/vnd.openxmlformats-officedocument.presentationml.slideshow")
        _extensions.Add("ppt", "application/vnd.ms-powerpoint")
        _extensions.Add("pptm", "application/vnd.ms-powerpoint.presentation.macroEnabled.12")
        _extensions.Add("pptx", "application/vnd.openxmlformats-officedocument.presentationml.presentation")
        _extensions.Add("prf", "application/pics-rules")
        _extensions.Add("prm", "application/octet-stream")
        _extensions.Add("prx", "application/octet-stream")
        _extensions.Add("ps", "application/postscript")
        _extensions.Add("psc1", "application/PowerShell")
        _extensions.Add("psd", "application/octet-stream")
        _extensions.Add("psess", "application/xml")
        _extensions.Add("psm", "application/octet-stream")
        _extensions.Add("psp", "application/octet-stream")
        _extensions.Add("pub", "application/x-mspublisher")
        _extensions.Add("pwz", "application/vnd.ms-powerpoint")
        _extensions.Add("qht", "text/x-html-insertion")
        _extensions.Add("qhtm", "text/x-html-insertion")
        _extensions.Add("qt", "video/quicktime")
        _extensions.Add("qti", "image/x-quicktime")
        _extensions.Add("qtif", "image/x-quicktime")
        _extensions.Add("qtl", "application/x-quicktimeplayer")
        _extensions.Add("qxd", "application/octet-stream")
        _extensions.Add("ra", "audio/x-pn-realaudio")
        _extensions.Add("ram", "audio/x-pn-realaudio")
        ' "rar" maps to the generic binary type, not to an archive type, so "backup.rar" gives
        ' "application/octet-stream" from the table.
        _extensions.Add("rar", "application/octet-stream")
        _extensions.Add("ras", "image/x-cmu-raster")
        _extensions.Add("rat", "application/rat-file")
        _extensions.Add("rc", "text/plain")
        _extensions.Add("rc2", "text/plain")
        _extensions.Add("rct", "text/plain")
        _extensions.Add("rdlc", "application/xml")
        _extensions.Add("resx", "application/xml")
        _extensions.Add("rf", "image/vnd.rn-realflash")
        _extensions.Add("rgb", "image/x-rgb")
        _extensions.Add("rgs", "text/plain")
        _extensions.Add("rm", "application/vnd.rn-realmedia")
        _extensions.Add("rmi", "audio/mid")
        _extensions.Add("rmp", "application/vnd.rn-rn_music_package")
        _extensions.Add("roff", "application/x-troff")
        _extensions.Add("rpm", "audio/x-pn-realaudio-plugin")
        _extensions.Add("rqy", "text/x-ms-rqy")
        _extensions.Add("rtf", "application/rtf")
        _extensions.Add("rtx", "text/richtext")
        _extensions.Add("ruleset", "application/xml")
        _extensions.Add("s", "text/plain")
        _extensions.Add("safariextz", "application/x-safari-safariextz")
        _extensions.Add("scd", "application/x-msschedule")
        _extensions.Add("sct", "text/scriptlet")
        _extensions.Add("sd2", "audio/x-sd2")
        _extensions.Add("sdp", "application/sdp")
        _extensions.Add("sea", "application/octet-stream")
        _extensions.Add("searchConnector-ms", "application/windows-search-connector+xml")
        _extensions.Add("setpay", "application/set-payment-initiation")
        _extensions.Add("setreg", "application/set-registration-initiation")
        _extensions.Add("settings", "application/xml")
        _extensions.Add("sgimb", "application/x-sgimb")
        _extensions.Add("sgml", "text/sgml")
        _extensions.Add("sh", "application/x-sh")
        _extensions.Add("shar", "application/x-shar")
        _extensions.Add("shtml", "text/html")
        _extensions.Add("sit", "application/x-stuffit")
        _extensions.Add("sitemap", "application/xml")
        _extensions.Add("skin", "application/xml")
        _extensions.Add("sldm", "application/vnd.ms-powerpoint.slide.macroEnabled.12")
        _extensions.Add("sldx", "application/vnd.openxmlformats-officedocument.presentationml.slide")
        _extensions.Add("slk", "application/vnd.ms-excel")
        _extensions.Add("sln", "text/plain")
        _extensions.Add("slupkg-ms", "application/x-ms-license")
        _extensions.Add("smd", "audio/x-smd")
        _extensions.Add("smi", "application/octet-stream")
        _extensions.Add("smx", "audio/x-smd")
        _extensions.Add("smz", "audio/x-smd")
        _extensions.Add("snd", "audio/basic")
        _extensions.Add("snippet", "application/xml")
        _extensions.Add("snp", "application/octet-stream")
        _extensions.Add("sol", "text/plain")
        _extensions.Add("sor", "text/plain")
        _extensions.Add("spc", "application/x-pkcs7-certificates")
        _extensions.Add("spl", "application/futuresplash")
        _extensions.Add("src", "application/x-wais-source")
        _extensions.Add("srf", "text/plain")
        _extensions.Add("SSISDeploymentManifest", "text/xml")
        _extensions.Add("ssm", "application/streamingmedia")
        _extensions.Add("sst", "application/vnd.ms-pki.certstore")
        _extensions.Add("stl", "application/vnd.ms-pki.stl")
        _extensions.Add("sv4cpio", "application/x-sv4cpio")
        _extensions.Add("sv4crc", "application/x-sv4crc")
        _extensions.Add("svc", "application/xml")
        _extensions.Add("swf", "application/x-shockwave-flash")
        _extensions.Add("t", "application/x-troff")
        _extensions.Add("tar", "application/x-tar")
        _extensions.Add("tcl", "application/x-tcl")
        _extensions.Add("testrunconfig", "application/xml")
        _extensions.Add("testsettings", "application/xml")
        _extensions.Add("tex", "application/x-tex")
        _extensions.Add("texi", "application/x-texinfo")
        _extensions.Add("texinfo", "application/x-texinfo")
        _extensions.Add("tgz", "application/x-compressed")
        _extensions.Add("thmx", "application/vnd.ms-officetheme")
        _extensions.Add("thn", "application/octet-stream")
        ' "tif" and "tiff" share "image/tiff", so either key can be returned for TIFF content.
        _extensions.Add("tif", "image/tiff")
        _extensions.Add("tiff", "image/tiff")
        _extensions.Add("tlh", "text/plain")
        _extensions.Add("tli", "text/plain")
        _extensions.Add("toc", "application/octet-stream")
        _extensions.Add("tr", "application/x-troff")
        _extensions.Add("trm", "application/x-msterminal")
        _extensions.Add("trx", "application/xml")
        _extensions.Add("ts", "video/vnd.dlna.mpeg-tts")
        _extensions.Add("tsv", "text/tab-separated-values")
        _extensions.Add("ttf", "application/octet-stream")
        _extensions.Add("tts", "video/vnd.dlna.mpeg-tts")
        ' "text/plain" is shared by dozens of source and project extensions, so a sniffed
        ' plain-text buffer may reverse to a key such as "asm" or "c" rather than "txt".
        _extensions.Add("txt", "text/plain")
        _extensions.Add("u32", "application/octet-stream")
        _extensions.Add("uls", "text/iuls")
        _extensions.Add("user", "text/plain")
        _extensions.Add("ustar", "application/x-ustar")
        _extensions.Add("vb", "text/plain")
        _extensions.Add("vbdproj", "text/plain")
        _extensions.Add("vbk", "video/mpeg")
        _extensions.Add("vbproj", "text/plain")
        _extensions.Add("vbs", "text/vbscript")
        _extensions.Add("vcf", "text/x-vcard")
        _extensions.Add("vcproj", "Application/xml")
        _extensions.Add("vcs", "text/plain")
        _extensions.Add("vcxproj", "Application/xml")
        _extensions.Add("vddproj", "text/plain")
        _extensions.Add("vdp", "text/plain")
        _extensions.Add("vdproj", "text/plain")
        _extensions.Add("vdx", "application/vnd.ms-visio.viewer")
        _extensions.Add("vml", "text/xml")
        _extensions.Add("vscontent", "application/xml")
        _extensions.Add("vsct", "text/xml")
        _extensions.Add("vsd", "application/vnd.visio")
        _extensions.Add("vsi", "application/ms-vsi")
        _extensions.Add("vsix", "application/vsix")
        _extensions.Add("vsixlangpack", "text/xml")
        _extensions.Add("vsixmanifest", "text/xml")
        _extensions.Add("vsmdi", "application/xml")
        _extensions.Add("vspscc", "text/plain")
        _extensions.Add("vss", "application/vnd.visio")
        _extensions.Add("vsscc", "text/plain")
        _extensions.Add("vssettings", "text/xml")
        _extensions.Add("vssscc", "text/plain")
        _extensions.Add("vst", "application/vnd.visio")
        _extensions.Add("vstemplate", "text/xml")
        _extensions.Add("vsto", "application/x-ms-vsto")
        _extensions.Add("vsw", "application/vnd.visio")
        _extensions.Add("vsx", "application/vnd.visio")
        _extensions.Add("vtx", "application/vnd.visio")
        ' "wav" and "wave" share "audio/wav". Only an exact "audio/wav" from the sniffer finds
        ' them in the values.
        _extensions.Add("wav", "audio/wav")
        _extensions.Add("wave", "audio/wav")
        _extensions.Add("wax", "audio/x-ms-wax")
        _extensions.Add("wbk", "application/msword")
        _extensions.Add("wbmp", "image/vnd.wap.wbmp")
        _extensions.Add("wcm", "application/vnd.ms-works")
        _extensions.Add("wdb", "application/vnd.ms-works")
        _extensions.Add("wdp", "image/vnd.ms-photo")
        _extensions.Add("webarchive", "application/x-safari-webarchive")
        _extensions.Add("webtest", "application/xml")
        _extensions.Add("wiq", "application/xml")
        _extensions.Add("wiz", "application/msword")
        _extensions.Add("wks", "application/vnd.ms-works")
        _extensions.Add("WLMP", "application/wlmoviemaker")
        _extensions.Add("wlpginstall", "application/x-wlpg-detect")
        _extensions.Add("wlpginstall3", "application/x-wlpg3-detect")
        _extensions.Add("wm", "video/x-ms-wm")
        _extensions.Add("wma", "audio/x-ms-wma")
        _extensions.Add("wmd", "application/x-ms-wmd")
        _extensions.Add("wmf", "application/x-msmetafile")
        _extensions.Add("wml", "text/vnd.wap.wml")
        _extensions.Add("wmlc", "application/vnd.wap.wmlc")
        _extensions.Add("wmls", "text/vnd.wap.wmlscript")
        _extensions.Add("wmlsc", "application/vnd.wap.wmlscriptc")
        _extensions.Add("wmp", "video/x-ms-wmp")
        _extensions.Add("wmv", "video/x-ms-wmv")
        _extensions.Add("wmx", "video/x-ms-wmx")
        _extensions.Add("wmz", "application/x-ms-wmz")
        _extensions.Add("wpl", "application/vnd.ms-wpl")
        _extensions.Add("wps", "application/vnd.ms-works")
        _extensions.Add("wri", "application/x-mswrite")
        _extensions.Add("wrl", "x-world/x-vrml")
        _extensions.Add("wrz", "x-world/x-vrml")
        _extensions.Add("wsc", "text/scriptlet")
        _extensions.Add("wsdl", "text/xml")
        _extensions.Add("wvx", "video/x-ms-wvx")
        _extensions.Add("x", "application/directx")
        _extensions.Add("xaf", "x-world/x-vrml")
        _extensions.Add("xaml", "application/xaml+xml")
        _extensions.Add("xap", "application/x-silverlight-app")
        _extensions.Add("xbap", "application/x-ms-xbap")
        _extensions.Add("xbm", "image/x-xbitmap")
        _extensions.Add("xdr", "text/plain")
        _extensions.Add("xht", "application/xhtml+xml")
        _extensions.Add("xhtml", "application/xhtml+xml")
        _extensions.Add("xla", "application/vnd.ms-excel")
        _extensions.Add("xlam", "application/vnd.ms-excel.addin.macroEnabled.12")
        _extensions.Add("xlc", "application/vnd.ms-excel")
        _extensions.Add("xld", "application/vnd.ms-excel")
        _extensions.Add("xlk", "application/vnd.ms-excel")
        _extensions.Add("xll", "application/vnd.ms-excel")
        _extensions.Add("xlm", "application/vnd.ms-excel")
        ' "xls" uses the older Excel type, shared with "xla", "xlc", "slk" and others, while
        ' "xlsx" has its own Open XML type. The two formats therefore never reverse to each other.
        _extensions.Add("xls", "application/vnd.ms-excel")
        _extensions.Add("xlsb", "application/vnd.ms-excel.sheet.binary.macroEnabled.12")
        _extensions.Add("xlsm", "application/vnd.ms-excel.sheet.macroEnabled.12")
        _extensions.Add("xlsx", "application/vnd.openxmlformats-officedocument.spreadsheetml.sheet")
        _extensions.Add("xlt", "application/vnd.ms-excel")
        _extensions.Add("xltm", "application/vnd.ms-excel.template.macroEnabled.12")
        _extensions.Add("xltx", "application/vnd.openxmlformats-officedocument.spreadsheetml.template")
        _extensions.Add("xlw", "application/vnd.ms-excel")
        ' "xml" maps to "text/xml", which "xsd", "xslt", "wsdl" and others share. Entries with
        ' "application/xml" are a separate value for reverse lookup.
        _extensions.Add("xml", "text/xml")
        _extensions.Add("xmta", "application/xml")
        _extensions.Add("xof", "x-world/x-vrml")
        _extensions.Add("XOML", "text/plain")
        _extensions.Add("xpm", "image/x-xpixmap")
        _extensions.Add("xps", "application/vnd.ms-xpsdocument")
        _extensions.Add("xrm-ms", "text/xml")
        _extensions.Add("xsc", "application/xml")
        _extensions.Add("xsd", "text/xml")
        _extensions.Add("xsf", "text/xml")
        _extensions.Add("xsl", "text/xml")
        _extensions.Add("xslt", "text/xml")
        _extensions.Add("xsn", "application/octet-stream")
        _extensions.Add("xss", "application/xml")
        _extensions.Add("xtp", "application/octet-stream")
        _extensions.Add("xwd", "image/x-xwindowdump")
        _extensions.Add("z", "application/x-compress")
        ' "zip" maps to "application/x-zip-compressed". A sniffed "application/zip" is not among
        ' the values, so mGetExtention returns Nothing for it.
        _extensions.Add("zip", "application/x-zip-compressed")
    End Sub

End Class
End Namespace
