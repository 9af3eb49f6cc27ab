Imports System.Web.Handlers
Imports System.Web.UI
Imports System.Web
Imports System.Web.Caching
Imports System.Reflection
Imports System.Text
Imports System.IO
Imports System.Web.Configuration
Imports System.Text.RegularExpressions
Imports System.Web.UI.ScriptManager
Imports Yahoo.Yui.Compressor
Imports BRIGHT_Framework.Tools.ServerConfig
Imports BRIGHT_Framework.Tools.Encryptie
Namespace BRIGHT_Framework.NWeb.NControls.NPage.NHandler
''' <summary>
''' Serves bundled scripts and stylesheets for URLs built by mGetWebResourceUrls: the "d" query
''' value is decrypted back into an identifier such as "js,1;pAsm|Asm.a.js,Asm.b.js;|/scripts/c.js",
''' whose first segment gives kind and compression and whose later segments each name one assembly
''' (or none) and its resources.
''' </summary>
Public Class ScriptHandler
    Implements System.Web.IHttpHandler

    ''' <summary>
    ''' Shared across all requests; maps an MD5 of a plain identifier to its encrypted form, so
    ''' building the same bundle again skips encryption while the entry lives.
    ''' </summary>
    Private Shared _identifierCache As Cache = HttpRuntime.Cache

    ''' <summary>
    ''' Each segment after the first ";" is loaded by mGetWebResourceContent, optionally compressed,
    ''' and appended with a CRLF, so a bundle is written in the order its files were listed.
    ''' </summary>
    Sub ProcessRequest(ByVal iContext As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim lJS As EScriptType
        Dim lWebResource As String = mDecryptWebResourceIdentifier(iContext.Request.QueryString("d"))
        Dim lCompressEnabled As Boolean = False
        ' A first segment other than "js" or "css" leaves lJS at its default of 0, so nothing is
        ' compressed and no content type is set.
        Select Case lWebResource.Split(";")(0).Split(",")(0)
            Case "js"
                lJS = EScriptType.JS
            Case "css"
                lJS = EScriptType.CSS
        End Select
        ' The first segment must contain a comma; "js,1" turns compression on, "js,0" or any other
        ' second value leaves it off.
        If lWebResource.Split(";")(0).Split(",")(1) = "1" Then
            lCompressEnabled = True
        End If

        Dim lContent As New StringBuilder

        For Each WebResource As String In lWebResource.Split(";").Skip(1)
            For Each lResource As String In mGetWebResourceContent(WebResource)
                Dim lCompressor As Compressor = Nothing
                ' A new compressor is created for every resource, so no compressor state carries
                ' over from one file to the next.
                If lCompressEnabled AndAlso lJS = EScriptType.JS Then
                    lCompressor = New JavaScriptCompressor
                End If
                If lCompressEnabled AndAlso lJS = EScriptType.CSS Then
                    lCompressor = New CssCompressor
                End If
                If Not IsNothing(lCompressor) Then
                    lResource = lCompressor.Compress(lResource)
                End If
                lContent.Append(lResource)
                lContent.Append(vbCrLf)
            Next
        Next
        ' For JavaScript, the notifyScriptLoaded call is written after the whole bundle, so it
        ' runs only once all bundled code has been evaluated.
        iContext.Response.Write(lContent.ToString)

        Const etag As String = "1.0"

        If lJS = EScriptType.JS Then
            iContext.Response.ContentType = "text/javascript"
            iContext.Response.Write("if (typeof (Sys) !== 'undefined') Sys.Application.notifyScriptLoaded();")
        End If
        If lJS = EScriptType.CSS Then
            iContext.Response.ContentType = "text/css"
        End If
        ' Responses may be cached publicly for 14 days, separately for each d and t; t changes
        ' when a bundled file or assembly is newer, which yields a new URL.
        With iContext.Response.Cache
            .SetCacheability(HttpCacheability.Public)
            .VaryByParams("d") = True
            .VaryByParams("t") = True
            .SetETag(etag)
            .SetLastModifiedFromFileDependencies()
            .SetMaxAge(TimeSpan.FromDays(14.0))
            .SetRevalidation(HttpCacheRevalidation.AllCaches)
        End With
    End Sub


    ''' <summary>
    ''' Maakt urls aan naar een scriptHandler en geeft deze terug
    ''' Elke url ondersteund slechts maximaal 1800 tekens zodat er zeker voor alle browsers compatibiliteit is
    ''' </summary>
    ''' <param name="iScriptType"></param>
    ''' <param name="iCompressEnabled"></param>
    ''' <param name="iFiles">Hier geeft je de alle files op die je wilt samenvoegen
    ''' </param>
    ''' <returns>een array van strings met urls naar Script.bs
    ''' </returns>
    ''' <remarks></remarks>
    Public Shared Function mGetWebResourceUrls(ByVal iScriptType As EScriptType, ByVal iCompressEnabled As Boolean, ByVal ParamArray iFiles() As SScriptFile) As String()
        ' Stays an empty array when no files are passed.
        Dim lResult(-1) As String

        If iFiles.Length > 0 Then
            Dim lSB As New StringBuilder
            Select Case iScriptType
                Case EScriptType.JS
                    lSB.Append("js," + If(iCompressEnabled, "1", "0") + ";")
                Case EScriptType.CSS
                    lSB.Append("css," + If(iCompressEnabled, "1", "0") + ";")
            End Select

            Dim lLastType As Type = Nothing
            Dim lFirstItem As Boolean = True
            Dim lResultUrls As New List(Of String)
            Dim lNextWebResourceLink As String = Nothing
            Dim lFileNameDisplay As String = ""

            Dim lFileTimeStamp As DateTime = DateTime.MinValue

            Dim lFile As SScriptFile = New SScriptFile With {.FileName = Nothing}

            'Deze vlag is nodig voor scripts die niet als bestand of embedded resource (o.a. signalr) worden ingeladen
            Dim lSpecialResourceHack As Boolean = False

            ' A manual enumerator is used so that a file which overflows the current bundle can be
            ' handled again, without advancing, after the bundle is flushed.
            Dim lFileEnumerator As IEnumerator = iFiles.GetEnumerator
            lFileEnumerator.MoveNext()
            lFile = CType(lFileEnumerator.Current, SScriptFile)
            Do
                ' Only files without a Type whose path starts with "/signalr/" are passed through
                ' as their own raw URL.
                If lFile.Type Is Nothing AndAlso lFile.FileName IsNot Nothing AndAlso lFile.FileName.StartsWith("/signalr/") Then
                    lSpecialResourceHack = True
                End If

                ' A new ";" segment starts at the first file of a bundle and whenever the type
                ' differs from lLastType, which holds the type as it stood after the base-type
                ' walk below; files of the same type are joined with ",".
                If lFirstItem OrElse (lLastType IsNot lFile.Type) Then
                    If Not lFirstItem Then
                        lSB.Append(";")
                    End If
                    lLastType = lFile.Type

                    'Testen op parent types
                    Dim lFileName As String = lFile.FileName.Split(".")(0)
                    ' Walks up base types until the first part of the type's full name equals the
                    ' first part of the file name, or a type without a base type is reached; e.g.
                    ' file "Foo.Scripts.a.js" with type Bar.Page deriving from Foo.Base selects
                    ' Foo.Base, whose assembly then holds the resource.
                    Dim lClassName As String = If(lLastType IsNot Nothing, lLastType.FullName.Split(".")(0), Nothing)
                    While lLastType IsNot Nothing AndAlso lFileName <> lClassName AndAlso lLastType.BaseType IsNot Nothing
                        lLastType = lLastType.BaseType
                        lClassName = lLastType.FullName.Split(".")(0)
                    End While

                    ' Only the short assembly name is written after "p"; a segment with no type
                    ' gets an empty prefix, which mGetWebResourceContent reads as an application
                    ' file path.
                    If lLastType IsNot Nothing Then
                        Dim lAssemblyName = lLastType.Assembly.FullName.Split(",")(0)
                        lSB.Append("p" + lAssemblyName + "|")
                    Else
                        lSB.Append("|")
                    End If
                Else
                    lSB.Append(",")
                End If
                lSB.Append(lFile.FileName)

                lFirstItem = False

                ' Flushes the pending bundle when adding this file would push the encrypted
                ' identifier past 1800 characters, when compression is off and the bundle already
                ' holds a file (so uncompressed output is one file per URL), or when the file is a
                ' signalr script.
                If (lNextWebResourceLink IsNot Nothing AndAlso mEncryptWebResourceIdentifier(lSB.ToString).Length > 1800) OrElse (lNextWebResourceLink IsNot Nothing AndAlso Not iCompressEnabled) OrElse (lSpecialResourceHack) Then
                    ' The signalr file's own path becomes its URL, and the enumerator is advanced
                    ' here because that file has now been fully handled.
                    If lSpecialResourceHack Then
                        ' The files bundled before this one keep their url, ahead of it.
                        If lNextWebResourceLink IsNot Nothing Then
                            lResultUrls.Add(String.Format("/Script.bs?{2}d={0}&t={1}", lNextWebResourceLink, lFileTimeStamp.Ticks, If(Not iCompressEnabled, "f=" + lFileNameDisplay + "&", "")))
                        End If
                        lResultUrls.Add(String.Format(lFile.FileName))
                        'de current filename kon nog toegevoegd worden, dus dan moet je hem niet meer forceren
                        If Not lFileEnumerator.MoveNext Then
                            Exit Do
                        End If
                    End If

                    If Not lSpecialResourceHack Then
                        lResultUrls.Add(String.Format("/Script.bs?{2}d={0}&t={1}", lNextWebResourceLink, lFileTimeStamp.Ticks, If(Not iCompressEnabled, "f=" + lFileNameDisplay + "&", "")))
                    End If

                    ' Resets all bundle state and rewrites the "kind,compress;" header, since
                    ' every URL must decode on its own.
                    lFirstItem = True
                    lLastType = Nothing
                    lSB = New StringBuilder
                    lNextWebResourceLink = Nothing
                    lFileNameDisplay = ""
                    lFileTimeStamp = DateTime.MinValue
                    lSpecialResourceHack = False
                    Select Case iScriptType
                        Case EScriptType.JS
                            lSB.Append("js," + If(iCompressEnabled, "1", "0") + ";")
                        Case EScriptType.CSS
                            lSB.Append("css," + If(iCompressEnabled, "1", "0") + ";")
                    End Select
                Else
                    ' Only a link that passed the length check is kept, so lNextWebResourceLink
                    ' always holds the last identifier that fits.
                    lNextWebResourceLink = mEncryptWebResourceIdentifier(lSB.ToString)

                    ' Keeps the newest write time of the bundle's files; its ticks become the t
                    ' parameter.
                    mGetLatestFileTimeStamp(lFile, lFileTimeStamp)

                    If Not iCompressEnabled Then
                        lFileNameDisplay += lFile.FileName
                    End If

                    ' On the last file the pending bundle is emitted, as there is no later file to
                    ' trigger a flush.
                    If Not lFileEnumerator.MoveNext Then
                        lResultUrls.Add(String.Format("/Script.bs?{2}d={0}&t={1}", lNextWebResourceLink, lFileTimeStamp.Ticks, If(Not iCompressEnabled, "f=" + lFileNameDisplay + "&", "")))
                        Exit Do
                    End If
                End If
                lFile = CType(lFileEnumerator.Current, SScriptFile)
            Loop
            lResult = lResultUrls.ToArray
        End If
        Return lResult
    End Function

    ''' <summary>
    ''' Updates iFileTimeStamp only when this file is newer, so repeated calls produce the maximum
    ''' over a bundle.
    ''' </summary>
    Private Shared Sub mGetLatestFileTimeStamp(iScriptFile As SScriptFile, ByRef iFileTimeStamp As DateTime)
        Dim lCurrentFileTimeStamp As DateTime = DateTime.MinValue
        ' For embedded resources the assembly file's write time stands in for the resource's own.
        If iScriptFile.Type IsNot Nothing Then
            lCurrentFileTimeStamp = File.GetLastWriteTime(iScriptFile.Type.Assembly.Location)
        End If
        If iScriptFile.Type Is Nothing Then
            Dim lFilePath As String = HttpContext.Current.Server.MapPath(iScriptFile.FileName)
            lCurrentFileTimeStamp = If(lFilePath IsNot Nothing, IO.File.GetLastWriteTime(lFilePath), DateTime.MinValue)
        End If

        If lCurrentFileTimeStamp > iFileTimeStamp Then
            iFileTimeStamp = lCurrentFileTimeStamp
        End If
    End Sub

    ''' <summary>
    ''' Geeft de inhoud van de resources in iWebResource, uit een assembly of uit een bestand in de applicatie
    ''' </summary>
    ''' <param name="iWebResource"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function mGetWebResourceContent(ByVal iWebResource As String) As String()
        ' Returns one string per resource named in a segment such as "pAsm|Asm.a.js,Asm.b.js", in
        ' listed order.
        Dim lResult(-1) As String

        Dim lAssemblyInfo As String = Nothing
        Dim lManifestResources As String = iWebResource.Split("|")(1)
        ' An empty part before "|" means the resources are files under the application root;
        ' otherwise the leading "p" is dropped to get the assembly name.
        If iWebResource.Split("|")(0).Length > 0 Then
            If iWebResource.Split("|")(0).Contains(",") Then
                ' A comma-separated part is expanded to a full assembly name; e.g.
                ' "pName,1.0,,tok" gives "Name, Version=1.0, Culture=neutral, PublicKeyToken=tok",
                ' the empty culture being replaced with neutral.
                lAssemblyInfo = String.Format("{0}, Version={1}, Culture={2}, PublicKeyToken={3}", iWebResource.Substring(1).Split("|")(0).Split(",")).Replace("Culture=,", "Culture=neutral,")
            Else
                lAssemblyInfo = iWebResource.Split("|")(0).Substring(1)
            End If
        End If

        Dim lAssembly As Assembly = Nothing
        If Not String.IsNullOrEmpty(lAssemblyInfo) Then
            lAssembly = Assembly.Load(lAssemblyInfo)
        End If
        Dim lResultList As New List(Of String)
        ' Embedded resources go through substitution of WebResource expressions; plain files below
        ' are read unchanged.
        If lAssembly IsNot Nothing Then
            For Each lManifestResource As String In lManifestResources.Split(",")
                Using lStream As Stream = mGetResourceStream(lAssembly, lManifestResource)
                    Dim lContent As String = mGetContent(lAssembly, lStream)

                    lResultList.Add(lContent)
                End Using
            Next
        End If
        If lAssemblyInfo Is Nothing Then
            For Each lManifestResource As String In lManifestResources.Split(",")
                Using lStream As Stream = File.OpenRead(HttpContext.Current.Server.MapPath(lManifestResource))
                    Dim lContent As String = mGetContent(lAssembly, lStream)
                    lResultList.Add(lContent)
                End Using
            Next
        End If
        lResult = lResultList.ToArray

        Return lResult
    End Function

    ''' <summary>
    ''' Throws instead of returning Nothing so that a missing resource fails with its name and
    ''' assembly rather than at a later read.
    ''' </summary>
    Private Function mGetResourceStream(iResourceAssembly As Assembly, iResourceName As String) As Stream
        Dim lResult As Stream = iResourceAssembly.GetManifestResourceStream(iResourceName)
        If lResult Is Nothing Then
            Throw New Exception(String.Format("Resource {0} not found in assembly {1}", iResourceName, iResourceAssembly.FullName))
        End If
        Return lResult
    End Function

    Private Function mGetContent(iAssembly As Assembly, iStream As Stream) As String
        Dim lResult As String = Nothing

        ' The assembly argument only decides whether WebResource substitution runs; the stream is
        ' read to its end either way.
        If iAssembly Is Nothing Then
            Using lStreamReader As New StreamReader(iStream)
                lResult = lStreamReader.ReadToEnd
            End Using
        End If

        If iAssembly IsNot Nothing Then
            Dim substitutionHelper As New PerformSubstitutionHelper(iAssembly)
            lResult = substitutionHelper.mPerformSubstitution(New StreamReader(iStream))
        End If

        Return lResult
    End Function

    ''' <summary>
    ''' Reverses mEncryptWebResourceIdentifier: URL-token decoding, then decryption with the machine
    ''' key, then UTF-8 decoding; any exception is swallowed and Nothing is returned.
    ''' </summary>
    Private Shared Function mDecryptWebResourceIdentifier(ByVal urlEncodedData As String) As String
        Dim lResult As String = Nothing

        Dim lData() As Byte = HttpServerUtility.UrlTokenDecode(urlEncodedData)
        'De interne EncryptOrDecryptData methode van MachineKeySection wordt via reflection aangeroepen; deze maakt de bewerking omkeerbaar met de machine key

        Dim lMachineType As Type = GetType(MachineKeySection)

        Dim lParameterTypes() As Type = New Type() {GetType(Boolean), GetType(Byte()), GetType(Byte()), GetType(Integer), GetType(Integer)}

        ' Uses the internal method when it exists and otherwise MachineKey.Unprotect, matching the
        ' choice made when encrypting so both sides use the same path.
        Dim lEncryptOrDecryptMethode As MethodInfo = lMachineType.GetMethod("EncryptOrDecryptData", BindingFlags.Static Or BindingFlags.NonPublic, Nothing, lParameterTypes, Nothing)

        Try

            Dim lResultData() As Byte = If(lEncryptOrDecryptMethode IsNot Nothing, lEncryptOrDecryptMethode.Invoke(Nothing, New Object() {False, lData, Nothing, 0, lData.Length}), System.Web.Security.MachineKey.Unprotect(lData))
            lResult = System.Text.ASCIIEncoding.UTF8.GetString(lResultData)
        Catch
        End Try

        Return lResult
    End Function


    ''' <summary>
    ''' Encrypts a plain identifier with the machine key and URL-token encodes it so it can sit in a
    ''' query string; the result is cached by an MD5 hash of the input.
    ''' </summary>
    Private Shared Function mEncryptWebResourceIdentifier(ByVal data As String) As String
        Dim lResult As String = Nothing
        Dim lDataHash As String = MD5Generator.mGetMD5(data)
        lResult = CStr(_identifierCache.Get(lDataHash))

        ' On a cache miss the encryption runs and its result is stored with a 15-minute sliding
        ' expiry, so repeated page builds reuse the same string.
        If lResult Is Nothing Then

            Dim lData() As Byte = System.Text.ASCIIEncoding.UTF8.GetBytes(data)
            'De interne EncryptOrDecryptData methode van MachineKeySection wordt via reflection aangeroepen; deze maakt de bewerking omkeerbaar met de machine key

            Dim lMachineType As Type = GetType(MachineKeySection)

            Dim lParameterTypes() As Type = New Type() {GetType(Boolean), GetType(Byte()), GetType(Byte()), GetType(Integer), GetType(Integer)}

            Dim lEncryptOrDecryptMethode As MethodInfo = lMachineType.GetMethod("EncryptOrDecryptData", BindingFlags.Static Or BindingFlags.NonPublic, Nothing, lParameterTypes, Nothing)
            Try
                lResult = HttpServerUtility.UrlTokenEncode(If(lEncryptOrDecryptMethode IsNot Nothing, lEncryptOrDecryptMethode.Invoke(Nothing, New Object() {True, lData, Nothing, 0, lData.Length}), System.Web.Security.MachineKey.Protect(lData)))
            Catch
            End Try
            _identifierCache.Insert(MD5Generator.mGetMD5(data), lResult, Nothing, DateTime.MaxValue, TimeSpan.FromMinutes(15.0))
        End If
        Return lResult
    End Function

    ''' <summary>
    ''' False, so ASP.NET creates a new handler instance for each request.
    ''' </summary>
    Public ReadOnly Property IsReusable() As Boolean Implements IHttpHandler.IsReusable
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Written as "js" or "css" into the first segment of an identifier.
    ''' </summary>
    Public Enum EScriptType
        JS = 1
        CSS = 2
    End Enum

    ''' <summary>
    ''' A Type of Nothing marks a file read from the application path; otherwise FileName is a
    ''' manifest resource name looked up through the type's assembly or one of its base types.
    ''' </summary>
    Public Structure SScriptFile
        ''' <summary>
        ''' Kan Nothing zijn,
        ''' </summary>
        ''' <remarks></remarks>
        Dim Type As Type
        ''' <summary>
        ''' Filename van embedded ressource
        ''' </summary>
        ''' <remarks></remarks>
        Dim FileName As String
    End Structure

    ''' <summary>
    ''' Rewrites WebResource expressions in an embedded script into URLs for resources of the same
    ''' assembly.
    ''' </summary>
    Public NotInheritable Class PerformSubstitutionHelper
        Private ReadOnly _assembly As Assembly
        ''' <summary>
        ''' Matches &lt;%= WebResource("name") %&gt; with optional spaces around each token and
        ''' captures the resource name.
        ''' </summary>
        Private Shared ReadOnly _regex As Regex = New Regex("\<%=[ ]*WebResource[ ]*\([ ]*""([^""]+)""[ ]*\)[ ]*%\>")

        Public Sub New(assembly As Assembly)
            _assembly = assembly
        End Sub

        ''' <summary>
        ''' Works line by line; AppendLine ends every line, including the last, with
        ''' Environment.NewLine, whatever the source's line endings were.
        ''' </summary>
        Public Function mPerformSubstitution(reader As System.IO.TextReader) As String
            Dim line As String = reader.ReadLine()
            Dim sb As StringBuilder = New StringBuilder()

            While line IsNot Nothing
                If line.Length > 0 AndAlso _regex.IsMatch(line) Then
                    line = _regex.Replace(line, AddressOf mPerformSubstitutionReplace)
                End If

                sb.AppendLine(line)
                line = reader.ReadLine()
            End While

            Return sb.ToString()
        End Function


        Private Function mPerformSubstitutionReplace(ByVal m As Match) As String
            Dim resourceName As String = m.Groups(1).Value


            ' Calls the internal AssemblyResourceLoader.GetWebResourceUrlInternal through
            ' reflection with this helper's assembly, the captured name, False and True, and no
            ' ScriptManager.
            Return DirectCast(GetType(System.Web.Handlers.AssemblyResourceLoader).GetMethod("GetWebResourceUrlInternal", BindingFlags.Static Or BindingFlags.NonPublic, Nothing, New Type() {GetType(System.Reflection.Assembly), GetType(String), GetType(Boolean), GetType(Boolean), GetType(System.Web.UI.ScriptManager)}, Nothing).Invoke(Nothing, New Object() {_assembly, resourceName, False, True, Nothing}), String)
        End Function
    End Class
End Class
End Namespace
