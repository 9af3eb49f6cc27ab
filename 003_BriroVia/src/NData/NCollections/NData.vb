' Holds the in-memory stores and data models of a print and weighing service: collection classes
' that lock around an inherited pItems list, plain property-bag models, and exception types with
' their own messages. Callers reach a store through its Protected Friend methods. Each method
' takes a SyncLock on the store, reads or changes pItems, and most then call the inherited mExport
' and pass its result back. Request differs: it numbers its entries and keeps only the newest 1000
' without exporting. Settings differs too: it keeps a single entry, seeded from defaults and from
' an optional Settings.ini at construction. PrintDevice.mSend turns a PrintTemplate and a PrintJob
' into output, either over TCP or as a file.
Imports BriroVia.NGeneral.NExceptions
Imports BRIGHT_Framework.BS_Tools
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text
Imports BRIGHT_Framework_Lib_Ini
Imports BRIGHT_Framework_Lib_Log

Namespace NData.NCollections
    ''' <summary>
    ''' Store of print devices looked up by pGuid. Every member here locks on the instance, so these
    ''' reads and writes are serialised against each other.
    ''' </summary>
    Public Class PrintDevice
        Inherits Collection(Of NModels.PrintDevice)

#Region "Constructors"
#End Region

#Region "Methods"
        ''' <summary>
        ''' Returns a snapshot: ToList copies the references into a new list under the lock, so the
        ''' caller can enumerate it while other threads add or remove devices. The list assigned at
        ''' declaration is replaced and never returned.
        ''' </summary>
        Protected Friend Function mGetAll() As IList(Of NModels.PrintDevice)
            Dim niReturn As IList(Of NModels.PrintDevice) = New List(Of NModels.PrintDevice)

            SyncLock Me
                niReturn = pItems.ToList
            End SyncLock

            Return niReturn
        End Function

        ''' <summary>
        ''' Scans pItems in order and returns the first device whose pGuid equals iGUID. It returns
        ''' Nothing when none matches, and the earliest added one if two share a GUID.
        ''' </summary>
        Protected Friend Function mGet(iGUID As String) As NModels.PrintDevice
            Dim niReturn As NModels.PrintDevice = Nothing

            SyncLock Me
                niReturn = (From q As NModels.PrintDevice In pItems
                            Where q.pGuid = iGUID
                            Select q).FirstOrDefault
            End SyncLock

            Return niReturn
        End Function

        ''' <summary>
        ''' Adds the device only if this exact instance is not yet held. The model does not override
        ''' Equals, so Contains compares references. It then calls mExport inside the lock and
        ''' returns its result, so saving an already held instance after editing its properties just
        ''' exports again.
        ''' </summary>
        Protected Friend Function mSave(iClient As NModels.PrintDevice) As Boolean
            Dim niReturn As Boolean = False

            SyncLock Me
                If Not pItems.Contains(iClient) Then
                    pItems.Add(iClient)
                End If

                niReturn = mExport()
            End SyncLock

            Return niReturn
        End Function

        ''' <summary>
        ''' Removes the instance and exports only when it was held. An unknown or Nothing device
        ''' returns False without calling mExport, so False means either absent or a failed export.
        ''' </summary>
        Protected Friend Function mDelete(iPrintDevice As NModels.PrintDevice) As Boolean
            Dim niReturn As Boolean = False

            SyncLock Me
                If pItems.Contains(iPrintDevice) Then
                    pItems.Remove(iPrintDevice)

                    niReturn = mExport()
                End If
            End SyncLock

            Return niReturn
        End Function
#End Region
    End Class

    ''' <summary>
    ''' Same locking, snapshot, lookup and reference-based save and delete rules as the device
    ''' store, applied to print templates.
    ''' </summary>
    Public Class PrintTemplate
        Inherits Collection(Of NModels.PrintTemplate)

#Region "Constructors"
#End Region

#Region "Methods"
        ''' <summary>
        ''' Copies the references under the lock so callers can enumerate without holding it.
        ''' </summary>
        Protected Friend Function mGetAll() As IList(Of NModels.PrintTemplate)
            Dim niReturn As IList(Of NModels.PrintTemplate) = New List(Of NModels.PrintTemplate)

            SyncLock Me
                niReturn = pItems.ToList
            End SyncLock

            Return niReturn
        End Function

        ''' <summary>
        ''' Returns Nothing when no template has this pGuid, and the earliest added one if several
        ''' do.
        ''' </summary>
        Protected Friend Function mGet(iGUID As String) As NModels.PrintTemplate
            Dim niReturn As NModels.PrintTemplate = Nothing

            SyncLock Me
                niReturn = (From q As NModels.PrintTemplate In pItems
                            Where q.pGuid = iGUID
                            Select q).FirstOrDefault
            End SyncLock

            Return niReturn
        End Function

        ''' <summary>
        ''' A template instance already held is not added twice; the export still runs, and its
        ''' result is returned.
        ''' </summary>
        Protected Friend Function mSave(iPrintTemplate As NModels.PrintTemplate) As Boolean
            Dim niReturn As Boolean = False

            SyncLock Me
                If Not pItems.Contains(iPrintTemplate) Then
                    pItems.Add(iPrintTemplate)
                End If

                niReturn = mExport()
            End SyncLock

            Return niReturn
        End Function

        ''' <summary>
        ''' Returns False without exporting when the template is not held.
        ''' </summary>
        Protected Friend Function mDelete(iPrintTemplate As NModels.PrintTemplate) As Boolean
            Dim niReturn As Boolean = False

            SyncLock Me
                If pItems.Contains(iPrintTemplate) Then
                    pItems.Remove(iPrintTemplate)

                    niReturn = mExport()
                End If
            End SyncLock

            Return niReturn
        End Function
#End Region
    End Class

    ''' <summary>
    ''' Request log that numbers each new entry and keeps only the latest MEMORY entries in arrival
    ''' order. Unlike the other stores, it never calls mExport.
    ''' </summary>
    Public Class Request
        Inherits Collection(Of NModels.Request)

#Region "Properties"
        ''' <summary>
        ''' Cap on held requests; entries beyond it are dropped from the front, oldest first.
        ''' </summary>
        Private Const MEMORY As Integer = 1000
#End Region

#Region "Constructors"
#End Region

#Region "Methods"
        ''' <summary>
        ''' Snapshot copy of the held requests in arrival order, oldest first.
        ''' </summary>
        Protected Friend Function mGetAll() As IList(Of NModels.Request)
            Dim niReturn As IList(Of NModels.Request) = New List(Of NModels.Request)

            SyncLock Me
                niReturn = pItems.ToList
            End SyncLock

            Return niReturn
        End Function

        ''' <summary>
        ''' Always returns True, since nothing here can report failure.
        ''' </summary>
        Protected Friend Function mSave(iRequest As NModels.Request) As Boolean
            Dim niReturn As Boolean = False

            SyncLock Me
                ' A Request instance already held keeps its serial number; only new instances are
                ' numbered and appended.
                If Not pItems.Contains(iRequest) Then
                    ' The serial number is one more than that of the last entry, or 1 when the
                    ' list is empty. Example: a last entry of 41 gives 42. Trimming removes only
                    ' from the front, so the last entry stays the newest and numbering keeps
                    ' rising.
                    iRequest.pSerialno = If(pItems.Count > 0, pItems.Last.pSerialno + 1, 1)
                    ' Wrap-around: a new number equal to Integer.MaxValue becomes 0, so the next
                    ' request gets 1 and the +1 above never overflows. This path never stores
                    ' MaxValue itself.
                    If iRequest.pSerialno = Integer.MaxValue Then
                        iRequest.pSerialno = 0
                    End If

                    pItems.Add(iRequest)

                End If

                ' Trims from index 0. After one add the count is at most MEMORY + 1. Example: 1001
                ' entries cause one RemoveAt, leaving 1000.
                While pItems.Count > MEMORY
                    pItems.RemoveAt(0)

                    ' A full garbage collection is forced once trimming brings the count back to
                    ' exactly MEMORY, so it runs on every save that had to trim.
                    If pItems.Count = MEMORY Then
                        GC.Collect()
                    End If
                End While

                niReturn = True
            End SyncLock

            Return niReturn
        End Function
#End Region
    End Class

    ''' <summary>
    ''' Session store with the same snapshot and save pattern. A lookup that finds nothing throws
    ''' instead of returning Nothing.
    ''' </summary>
    Public Class Session
        Inherits Collection(Of NModels.Session)

#Region "Constructors"
#End Region

#Region "Methods"
        Protected Friend Function mGetAll() As IList(Of NModels.Session)
            Dim niReturn As IList(Of NModels.Session) = New List(Of NModels.Session)

            ' Copies the references under the lock; the initial empty list is discarded.
            SyncLock Me
                niReturn = pItems.ToList
            End SyncLock

            Return niReturn
        End Function

        ''' <summary>
        ''' Finds the first session with this pGuid. A missing session is an error here:
        ''' InvalidSessionGUID is thrown inside the SyncLock, which releases the lock as the
        ''' exception leaves the block.
        ''' </summary>
        Protected Friend Function mGet(iGUID As String) As NModels.Session
            Dim niReturn As NModels.Session = Nothing

            SyncLock Me
                niReturn = (From q As NModels.Session In pItems
                            Where q.pGuid = iGUID
                            Select q).FirstOrDefault

                If niReturn Is Nothing Then
                    Throw New InvalidSessionGUID(iGUID)
                End If
            End SyncLock

            Return niReturn
        End Function

        ''' <summary>
        ''' The result of mExport is ignored, so this returns True even when the export fails.
        ''' </summary>
        Protected Friend Function mSave(iSession As NModels.Session) As Boolean
            Dim niReturn As Boolean = False

            SyncLock Me
                If Not pItems.Contains(iSession) Then
                    pItems.Add(iSession)
                End If

                mExport()

                niReturn = True
            End SyncLock

            Return niReturn
        End Function
#End Region
    End Class

    ''' <summary>
    ''' Single-entry store for the service settings, filled during construction.
    ''' </summary>
    Public Class Settings
        Inherits Collection(Of NModels.Settings)

#Region "Constructors"
        ''' <summary>
        ''' Order matters: mInitDefault runs first so that mInitIni finds an entry to overwrite. If
        ''' pItems already holds entries at this point, no default is added and the first held entry
        ''' is the one updated.
        ''' </summary>
        Public Sub New()
            mInitDefault()
            mInitIni()
        End Sub
#End Region

#Region "Methods"
        ''' <summary>
        ''' Returns the first entry, or Nothing when the list is empty.
        ''' </summary>
        Protected Friend Function mGet() As NModels.Settings
            Dim niReturn As NModels.Settings = Nothing

            SyncLock Me
                niReturn = pItems.FirstOrDefault
            End SyncLock

            Return niReturn
        End Function

        ''' <summary>
        ''' Keeps at most one entry. A different instance clears and replaces what is held, while
        ''' the held instance itself is only exported again after in-place edits.
        ''' </summary>
        Protected Friend Function mSave(iSettings As NModels.Settings) As Boolean
            Dim niReturn As Boolean = False

            SyncLock Me
                If Not pItems.Contains(iSettings) Then
                    pItems.Clear()
                    pItems.Add(iSettings)
                End If

                niReturn = mExport()
            End SyncLock

            Return niReturn
        End Function

        ''' <summary>
        ''' Seeds a Settings object carrying its field defaults and exports it, only when nothing is
        ''' held; the export result is ignored.
        ''' </summary>
        Private Sub mInitDefault()
            If Not pItems.Count > 0 Then
                pItems.Add(New NModels.Settings)
                mExport()
            End If
        End Sub

        ''' <summary>
        ''' Reads Settings.ini from the application folder when it exists, applies it to the held
        ''' settings, then removes it, so the file acts as a one-time override.
        ''' </summary>
        Private Sub mInitIni()
            Dim niFile As String = BS_System.Application.pCurrentFolder & "Settings.ini"
            If File.Exists(niFile) Then
                ' pItems has at least one entry here, since mInitDefault adds one when it is
                ' empty.
                Dim niSettings As NModels.Settings = pItems.FirstOrDefault

                ' Each default passed to Ini.mGet matches the model's field initializer, so a
                ' missing key leaves the value as it was. CInt and CBool throw on text they cannot
                ' convert, such as a Port of 'abc', and that exception leaves the constructor.
                niSettings.pHostingPort = CInt(Ini.mGet(niFile, "Hosting", "Port", "5001"))
                niSettings.pHostingSsl = CBool(Ini.mGet(niFile, "Hosting", "SSL", CStr(True)))
                ' Directory values are taken as written; no trailing separator or existence check
                ' is applied.
                niSettings.pFileDirectoryToClient = Ini.mGet(niFile, "Directory", "ToClient", "C:\MCL\OUT\")
                niSettings.pFileDirectoryToServer = Ini.mGet(niFile, "Directory", "ToServer", "C:\MCL\IN\")

                ' The ini file is deleted only after a successful export, so a failed export
                ' leaves it in place to be read again on the next construction.
                If mExport() Then
                    File.Delete(niFile)
                End If
            End If
        End Sub
#End Region
    End Class
End Namespace

Namespace NData.NModels
    ''' <summary>
    ''' Client record. Like every model here, it creates a fresh GUID string per instance, which the
    ''' pGuid setter can replace.
    ''' </summary>
    <Serializable>
    Public Class Client
#Region "Properties"
        Private _guid As String = Guid.NewGuid.ToString
        Private _dealer As String
        Private _license As String
        Private _product As String
        Private _version As String
        ''' <summary>
        ''' Holds DateTime.MinValue until a value is set.
        ''' </summary>
        Private _lastRequest As DateTime
#End Region

#Region "Constructors"
#End Region

#Region "Methods"
#End Region

#Region "Methods - Getters/Setters"
        Public Property pGuid As String
            Get
                Return Me._guid
            End Get
            Set(value As String)
                Me._guid = value
            End Set
        End Property

        Public Property pDealer As String
            Get
                Return Me._dealer
            End Get
            Set(value As String)
                Me._dealer = value
            End Set
        End Property

        Public Property pLicense As String
            Get
                Return Me._license
            End Get
            Set(value As String)
                Me._license = value
            End Set
        End Property

        Public Property pProduct As String
            Get
                Return Me._product
            End Get
            Set(value As String)
                Me._product = value
            End Set
        End Property

        Public Property pVersion As String
            Get
                Return Me._version
            End Get
            Set(value As String)
                Me._version = value
            End Set
        End Property

        Public Property pLastRequest As DateTime
            Get
                Return Me._lastRequest
            End Get
            Set(value As DateTime)
                Me._lastRequest = value
            End Set
        End Property
#End Region
    End Class

    ''' <summary>
    ''' Weighing reading. Gross, tare and net are stored independently, and nothing here derives net
    ''' from the other two, so whoever sets them must keep them consistent.
    ''' </summary>
    Public Class WeighMeasurement
#Region "Properties"
        Private _guid As String = Guid.NewGuid.ToString
        ''' <summary>
        ''' GUID string of the weigh device; nothing here checks that it matches a WeighDevice.
        ''' </summary>
        Private _weighDeviceGuid As String
        Private _dateTime As DateTime
        Private _weightGross As Decimal
        Private _weightTare As Decimal
        Private _weightNet As Decimal
        Private _stable As Boolean
#End Region

#Region "Constructors"
#End Region

#Region "Methods"
#End Region

#Region "Methods - Getters/Setters"
        Public Property pGuid As String
            Get
                Return Me._guid
            End Get
            Set(value As String)
                Me._guid = value
            End Set
        End Property

        Public Property pWeighDeviceGuid As String
            Get
                Return Me._weighDeviceGuid
            End Get
            Set(value As String)
                Me._weighDeviceGuid = value
            End Set
        End Property

        Public Property pDateTime As DateTime
            Get
                Return Me._dateTime
            End Get
            Set(value As DateTime)
                Me._dateTime = value
            End Set
        End Property

        Public Property pWeightGross As Decimal
            Get
                Return Me._weightGross
            End Get
            Set(value As Decimal)
                Me._weightGross = value
            End Set
        End Property

        Public Property pWeightTare As Decimal
            Get
                Return Me._weightTare
            End Get
            Set(value As Decimal)
                Me._weightTare = value
            End Set
        End Property

        Public Property pWeightNet As Decimal
            Get
                Return Me._weightNet
            End Get
            Set(value As Decimal)
                Me._weightNet = value
            End Set
        End Property

        Public Property pStable As Boolean
            Get
                Return Me._stable
            End Get
            Set(value As Boolean)
                Me._stable = value
            End Set
        End Property
#End Region
    End Class

    ''' <summary>
    ''' One placeholder substitution. pKey is the literal text searched for in the template, pValue
    ''' is its replacement, and pType decides whether mSendZebra inserts the value raw or
    ''' hex-escaped.
    ''' </summary>
    Public Class PrintJobArgument
#Region "Properties"
        Private _guid As String = Guid.NewGuid.ToString
        Private _key As String
        Private _value As String
        Private _type As NEnums.EPrintJobArgument
#End Region

#Region "Constructors"
#End Region

#Region "Methods"
#End Region

#Region "Methods - Getters/Setters"
        Public Property pGuid As String
            Get
                Return Me._guid
            End Get
            Set(value As String)
                Me._guid = value
            End Set
        End Property

        Public Property pKey As String
            Get
                Return Me._key
            End Get
            Set(value As String)
                Me._key = value
            End Set
        End Property

        Public Property pValue As String
            Get
                Return Me._value
            End Get
            Set(value As String)
                Me._value = value
            End Set
        End Property

        Public Property pType As NEnums.EPrintJobArgument
            Get
                Return Me._type
            End Get
            Set(value As NEnums.EPrintJobArgument)
                Me._type = value
            End Set
        End Property
#End Region
    End Class

    ''' <summary>
    ''' Log entry linking an action to a session by GUID. pSerialno is assigned by the Request store
    ''' when the entry is first saved.
    ''' </summary>
    <Serializable>
    Public Class Request
#Region "Properties"
        Private _guid As String = Guid.NewGuid.ToString
        Private _sessionGuid As String
        Private _action As NEnums.ERequestAction
        Private _dateTime As DateTime
        Private _comment As String
        Private _serialno As Integer
#End Region

#Region "Constructors"
#End Region

#Region "Methods"
#End Region

#Region "Methods - Getters/Setters"
        Public Property pGuid As String
            Get
                Return Me._guid
            End Get
            Set(value As String)
                Me._guid = value
            End Set
        End Property

        Public Property pSessionGuid As String
            Get
                Return Me._sessionGuid
            End Get
            Set(value As String)
                Me._sessionGuid = value
            End Set
        End Property

        Public Property pAction As NEnums.ERequestAction
            Get
                Return Me._action
            End Get
            Set(value As NEnums.ERequestAction)
                Me._action = value
            End Set
        End Property

        Public Property pDateTime As DateTime
            Get
                Return Me._dateTime
            End Get
            Set(value As DateTime)
                Me._dateTime = value
            End Set
        End Property

        Public Property pComment As String
            Get
                Return Me._comment
            End Get
            Set(value As String)
                Me._comment = value
            End Set
        End Property

        Public Property pSerialno As Integer
            Get
                Return Me._serialno
            End Get
            Set(value As Integer)
                Me._serialno = value
            End Set
        End Property
#End Region
    End Class

    ''' <summary>
    ''' Session record. pClosingDateTime is nullable and stays Nothing until set, while
    ''' pCreationDateTime starts at DateTime.MinValue.
    ''' </summary>
    <Serializable>
    Public Class Session
#Region "Properties"
        Private _guid As String = Guid.NewGuid.ToString
        Private _clientGuid As String
        Private _creationDateTime As DateTime
        Private _closingDateTime As DateTime?
#End Region

#Region "Constructors"
#End Region

#Region "Methods"
#End Region

#Region "Methods - Getters/Setters"
        Public Property pGuid As String
            Get
                Return Me._guid
            End Get
            Set(value As String)
                Me._guid = value
            End Set
        End Property

        Public Property pClientGuid As String
            Get
                Return Me._clientGuid
            End Get
            Set(value As String)
                Me._clientGuid = value
            End Set
        End Property

        Public Property pCreationDateTime As DateTime
            Get
                Return Me._creationDateTime
            End Get
            Set(value As DateTime)
                Me._creationDateTime = value
            End Set
        End Property

        Public Property pClosingDateTime As DateTime?
            Get
                Return Me._closingDateTime
            End Get
            Set(value As DateTime?)
                Me._closingDateTime = value
            End Set
        End Property
#End Region
    End Class

    ''' <summary>
    ''' Links a device and a template by GUID to a list of arguments. pCompleted is a plain flag
    ''' that nothing here sets.
    ''' </summary>
    Public Class PrintJob
#Region "Properties"
        Private _guid As String = Guid.NewGuid.ToString
        Private _printDeviceGuid As String
        Private _printTemplateGuid As String
        ''' <summary>
        ''' Starts as an empty list so mSendZebra and mSendFile can loop over it without a null
        ''' check. The setter can still replace it with Nothing, which would make those loops throw.
        ''' </summary>
        Private _printJobArguments As New List(Of NModels.PrintJobArgument)
        Private _completed As Boolean
#End Region

#Region "Constructors"
#End Region

#Region "Methods"
#End Region

#Region "Methods - Getters/Setters"
        Public Property pGuid As String
            Get
                Return Me._guid
            End Get
            Set(value As String)
                Me._guid = value
            End Set
        End Property

        Public Property pPrintDeviceGuid As String
            Get
                Return Me._printDeviceGuid
            End Get
            Set(value As String)
                Me._printDeviceGuid = value
            End Set
        End Property

        Public Property pPrintTemplateGuid As String
            Get
                Return Me._printTemplateGuid
            End Get
            Set(value As String)
                Me._printTemplateGuid = value
            End Set
        End Property

        Public Property pPrintJobArguments As List(Of NModels.PrintJobArgument)
            Get
                Return Me._printJobArguments
            End Get
            Set(value As List(Of NModels.PrintJobArgument))
                Me._printJobArguments = value
            End Set
        End Property

        Public Property pCompleted As Boolean
            Get
                Return Me._completed
            End Get
            Set(value As Boolean)
                Me._completed = value
            End Set
        End Property
#End Region
    End Class

    ''' <summary>
    ''' Output device whose pBrightCode selects how mSend delivers a job. It keeps one TcpClient
    ''' between sends so successive Zebra jobs reuse the connection.
    ''' </summary>
    Public Class PrintDevice
#Region "Properties"
        Private _guid As String = Guid.NewGuid.ToString
        Private _description As String
        Private _address As String
        Private _port As Integer
        Private _brightCode As NEnums.EPrintDevice = NEnums.EPrintDevice.UNKNOWN
        ''' <summary>
        ''' Not exposed as a property. mSendZebra creates it on demand, and mSend drops it after any
        ''' failure so the next send reconnects.
        ''' </summary>
        Private _tcpClient As Net.Sockets.TcpClient
#End Region

#Region "Constructors"
#End Region

#Region "Methods"
        ''' <summary>
        ''' Dispatches on pBrightCode. UNKNOWN and any other value send nothing and return False.
        ''' Every exception from either sender is logged through Log.mWrite and turned into False,
        ''' so callers never see it.
        ''' </summary>
        Public Function mSend(iPrintTemplate As PrintTemplate, iPrintJob As PrintJob) As Boolean
            Dim niReturn As Boolean = False

            Try
                Select Case _brightCode
                    Case Is = NEnums.EPrintDevice.ZEBRA
                        niReturn = mSendZebra(iPrintTemplate, iPrintJob)
                    Case Is = NEnums.EPrintDevice.FILE
                        niReturn = mSendFile(iPrintTemplate, iPrintJob)
                    Case Is = NEnums.EPrintDevice.UNKNOWN
                End Select
            Catch ex As Exception
                ' Discards the cached connection after an error so a broken socket is not reused.
                ' Leaving _tcpClient as Nothing makes mSendZebra open a new one.
                If _tcpClient IsNot Nothing Then
                    If _tcpClient.Connected Then
                        _tcpClient.Close()
                    End If

                    _tcpClient = Nothing
                End If

                Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILED, ex)
            End Try

            Return niReturn
        End Function

        ''' <summary>
        ''' Fills every placeholder of the template with its argument value, then writes the result
        ''' to the device over TCP.
        ''' </summary>
        Private Function mSendZebra(iPrintTemplate As PrintTemplate, iPrintJob As PrintJob) As Boolean
            ' Code page 850 supplies the byte for each hex-escaped character.
            Dim niEncoding As Encoding = Encoding.GetEncoding(850)
            ' The stored template bytes are read as UTF-8. A Nothing pTemplate throws, and mSend
            ' logs it.
            Dim niTemplate As String = Encoding.UTF8.GetString(iPrintTemplate.pTemplate)

            For Each q As NModels.PrintJobArgument In iPrintJob.pPrintJobArguments
                Dim niValue As String = ""

                ' A Nothing value still replaces its key, with an empty string.
                If q.pValue IsNot Nothing Then
                    ' Barcode values go in unchanged; every other type is escaped character by
                    ' character.
                    If q.pType = NEnums.EPrintJobArgument.BARCODE Then
                        niValue += q.pValue
                    End If

                    If q.pType <> NEnums.EPrintJobArgument.BARCODE Then
                        For Each r As Char In q.pValue.ToCharArray
                            ' Each character becomes a backslash plus two uppercase hex digits of
                            ' its first code page 850 byte. Example: 'A' is byte 41 hex, so 'AB'
                            ' becomes \41\42.
                            niValue += "\" & String.Format("{0:X2}", niEncoding.GetBytes(CStr(r))(0))
                        Next
                    End If
                End If

                ' Replaces every occurrence of the key, with keys applied in list order, so text a
                ' value brings in can be replaced again by a later key. A Nothing or empty pKey
                ' makes Replace throw.
                niTemplate = niTemplate.Replace(q.pKey, niValue)
            Next

            ' Reconnects only when there is no client or it reports not connected. Connected
            ' reflects the last socket operation, so a peer that closed quietly shows up only when
            ' the write fails.
            If _tcpClient Is Nothing OrElse Not _tcpClient.Connected Then
                _tcpClient = New Net.Sockets.TcpClient
                _tcpClient.Connect(_address, _port)
            End If

            ' The stream is not disposed: that would close the socket of the kept client.
            Dim niStream As IO.Stream = _tcpClient.GetStream()
            ' A form feed (character 12) is appended to the filled template. Encoding.ASCII turns
            ' any non-ASCII character left in the template or in a raw barcode value into '?';
            ' hex-escaped values are already plain ASCII.
            Dim niBytes As Byte() = Encoding.ASCII.GetBytes(niTemplate & Chr(12))

            niStream.Write(niBytes, 0, niBytes.Length)
            niStream.Flush()

            ' Returns True once the bytes are written; no reply from the device is read.
            Return True
        End Function

        ''' <summary>
        ''' Writes a readable text file instead of printing. The file lists the template description
        ''' and each argument as key and value; pTemplate itself is not used.
        ''' </summary>
        Private Function mSendFile(iPrintTemplate As PrintTemplate, iPrintJob As PrintJob) As Boolean
            Dim niText As String = "Template: " & iPrintTemplate.pDescription & vbCrLf

            niText &= "Arguments:" & vbCrLf
            For Each q As NModels.PrintJobArgument In iPrintJob.pPrintJobArguments
                niText &= "  " & q.pKey & ": " & q.pValue & vbCrLf
            Next

            Dim niFile As String = BS_System.Application.pCurrentFolder
            niFile &= "Print\"

            If Not Directory.Exists(niFile) Then
                Directory.CreateDirectory(niFile)
            End If

            ' Names the file with a timestamp down to 100-nanosecond ticks (seven f digits) plus
            ' .dat. Two jobs in the same tick would get the same name, and the second would
            ' overwrite the first, since StreamWriter(path) truncates an existing file.
            niFile &= String.Format("{0:yyMMddHHmmssfffffff}", DateTime.Now) & ".dat"

            ' StreamWriter(path) writes UTF-8 without a byte order mark; Using closes the file
            ' even if the write throws.
            Using niWriter As StreamWriter = New StreamWriter(niFile)
                niWriter.Write(niText)
                niWriter.Flush()
            End Using

            Return True
        End Function
#End Region

#Region "Methods - Getters/Setters"
        Public Property pGuid As String
            Get
                Return Me._guid
            End Get
            Set(value As String)
                Me._guid = value
            End Set
        End Property

        Public Property pDescription As String
            Get
                Return Me._description
            End Get
            Set(value As String)
                Me._description = value
            End Set
        End Property

        Public Property pAddress As String
            Get
                Return Me._address
            End Get
            Set(value As String)
                Me._address = value
            End Set
        End Property

        Public Property pPort As Integer
            Get
                Return Me._port
            End Get
            Set(value As Integer)
                Me._port = value
            End Set
        End Property

        Public Property pBrightCode As NEnums.EPrintDevice
            Get
                Return Me._brightCode
            End Get
            Set(value As NEnums.EPrintDevice)
                Me._brightCode = value
            End Set
        End Property
#End Region
    End Class

    ''' <summary>
    ''' pTemplate holds the raw template as bytes, which mSendZebra decodes as UTF-8.
    ''' </summary>
    Public Class PrintTemplate
#Region "Properties"
        Private _guid As String = Guid.NewGuid.ToString
        Private _description As String
        Private _template As Byte()
#End Region

#Region "Constructors"
#End Region

#Region "Methods"
#End Region

#Region "Methods - Getters/Setters"
        Public Property pGuid As String
            Get
                Return Me._guid
            End Get
            Set(value As String)
                Me._guid = value
            End Set
        End Property

        Public Property pDescription As String
            Get
                Return Me._description
            End Get
            Set(value As String)
                Me._description = value
            End Set
        End Property

        Public Property pTemplate As Byte()
            Get
                Return Me._template
            End Get
            Set(value As Byte())
                Me._template = value
            End Set
        End Property
#End Region
    End Class

    ''' <summary>
    ''' The field initializers are the defaults stored when mInitDefault seeds the settings store.
    ''' </summary>
    Public Class Settings
#Region "Properties"
        Private _guid As String = Guid.NewGuid.ToString
        Private _hostingAddress As String = "localhost"
        Private _hostingPort As Integer = 5001
        Private _hostingSsl As Boolean = True
        Private _hostingCertificate As String = "localhost"
        Private _hostingUsername As String = "ServiceUser"
        Private _hostingPassword As String = "PASSWORD_PLACEHOLDER"
        Private _fileDirectoryToClient As String = "C:\MCL\OUT\"
        Private _fileDirectoryToServer As String = "C:\MCL\IN\"
        Private _logEnabled As Boolean
#End Region

#Region "Constructors"
#End Region

#Region "Methods"
#End Region

#Region "Methods - Getters/Setters"
        Public Property pGuid As String
            Get
                Return Me._guid
            End Get
            Set(value As String)
                Me._guid = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this property out of XmlSerializer output and input, so settings read
        ''' back through XmlSerializer keep the field initializer here. The same holds for the other
        ''' three XmlIgnore properties.
        ''' </summary>
        <XmlIgnore>
        Public Property pHostingAddress As String
            Get
                Return Me._hostingAddress
            End Get
            Set(value As String)
                Me._hostingAddress = value
            End Set
        End Property

        Public Property pHostingPort As Integer
            Get
                Return Me._hostingPort
            End Get
            Set(value As Integer)
                Me._hostingPort = value
            End Set
        End Property

        Public Property pHostingSsl As Boolean
            Get
                Return Me._hostingSsl
            End Get
            Set(value As Boolean)
                Me._hostingSsl = value
            End Set
        End Property

        <XmlIgnore>
        Public Property pHostingCertificate As String
            Get
                Return Me._hostingCertificate
            End Get
            Set(value As String)
                Me._hostingCertificate = value
            End Set
        End Property

        <XmlIgnore>
        Public Property pHostingUsername As String
            Get
                Return Me._hostingUsername
            End Get
            Set(value As String)
                Me._hostingUsername = value
            End Set
        End Property

        <XmlIgnore>
        Public Property pHostingPassword As String
            Get
                Return Me._hostingPassword
            End Get
            Set(value As String)
                Me._hostingPassword = value
            End Set
        End Property

        Public Property pFileDirectoryToServer As String
            Get
                Return Me._fileDirectoryToServer
            End Get
            Set(value As String)
                Me._fileDirectoryToServer = value
            End Set
        End Property

        Public Property pFileDirectoryToClient As String
            Get
                Return Me._fileDirectoryToClient
            End Get
            Set(value As String)
                Me._fileDirectoryToClient = value
            End Set
        End Property

        Public Property pLogEnabled As Boolean
            Get
                Return Me._logEnabled
            End Get
            Set(value As Boolean)
                Me._logEnabled = value
            End Set
        End Property
#End Region
    End Class

    ''' <summary>
    ''' Connection data of a scale. pLastRequest stays Nothing until a value is set.
    ''' </summary>
    Public Class WeighDevice
#Region "Properties"
        Private _guid As String = Guid.NewGuid.ToString
        Private _description As String
        Private _address As String
        Private _port As Integer
        Private _brightCode As NEnums.EWeighDevice = NEnums.EWeighDevice.UNKNOWN
        Private _lastRequest As DateTime?
#End Region

#Region "Constructors"
#End Region

#Region "Methods"
#End Region

#Region "Methods - Getters/Setters"
        Public Property pGuid As String
            Get
                Return Me._guid
            End Get
            Set(value As String)
                Me._guid = value
            End Set
        End Property

        Public Property pDescription As String
            Get
                Return Me._description
            End Get
            Set(value As String)
                Me._description = value
            End Set
        End Property

        Public Property pAddress As String
            Get
                Return Me._address
            End Get
            Set(value As String)
                Me._address = value
            End Set
        End Property

        Public Property pPort As Integer
            Get
                Return Me._port
            End Get
            Set(value As Integer)
                Me._port = value
            End Set
        End Property

        Public Property pBrightCode As NEnums.EWeighDevice
            Get
                Return Me._brightCode
            End Get
            Set(value As NEnums.EWeighDevice)
                Me._brightCode = value
            End Set
        End Property

        Public Property pLastRequest As DateTime?
            Get
                Return Me._lastRequest
            End Get
            Set(value As DateTime?)
                Me._lastRequest = value
            End Set
        End Property
#End Region
    End Class
End Namespace

Namespace NGeneral.NExceptions
    ''' <summary>
    ''' Builds its message from the GUID and the full name of iType; passing Nothing as iType makes
    ''' building the message throw.
    ''' </summary>
    Public Class InvalidGUID
        Inherits GeneralException

#Region "Properties"
        Private _guid As String
        Private _type As Type
#End Region

#Region "Constructors"
        Protected Friend Sub New(iGuid As String, iType As Type)
            Me._guid = iGuid
            Me._type = iType
        End Sub
#End Region

#Region "Methods"
        Protected Overrides Function mGetMessage() As String
            ' Example: a GUID of 'x' and a type named NS.Name give: Invalid GUID 'x' for type
            ' 'NS.Name'.
            Return "Invalid GUID '" & Me._guid & "' for type '" & Me._type.FullName & "'."
        End Function
#End Region
    End Class

    ''' <summary>
    ''' Carries only the client GUID, which is appended as is to a fixed message text.
    ''' </summary>
    Public Class InvalidClientGUID
        Inherits GeneralException

#Region "Properties"
        Private _clientGuid As String
#End Region

#Region "Constructors"
        Protected Friend Sub New(iClientGuid As String)
            Me._clientGuid = iClientGuid
        End Sub
#End Region

#Region "Methods"
        Protected Overrides Function mGetMessage() As String
            Return "Invalid client-GUID: " & Me._clientGuid
        End Function
#End Region
    End Class

    ''' <summary>
    ''' Has no state; the message is always the same fixed text.
    ''' </summary>
    Public Class InvalidCredentials
        Inherits GeneralException

#Region "Properties"
#End Region

#Region "Constructors"
#End Region

#Region "Methods"
        Protected Overrides Function mGetMessage() As String
            Return "Invalid credentials"
        End Function
#End Region
    End Class

    ''' <summary>
    ''' Keeps the file name given at construction and appends it to a fixed message text.
    ''' </summary>
    Public Class FileNotFound
        Inherits GeneralException

#Region "Properties"
        Private _fileName As String
#End Region

#Region "Constructors"
        Protected Friend Sub New(iFileName As String)
            Me._fileName = iFileName
        End Sub
#End Region

#Region "Methods"
        Protected Overrides Function mGetMessage() As String
            Return "File not found: " & Me._fileName
        End Function
#End Region
    End Class
End Namespace
