Imports System.Data.Odbc
Imports PeltaTix.NCommunication
Imports PeltaTix.NCommunication.NService

''' <summary>
''' Uses the client library against a started server:
''' ClientExample.exe ADDRESS PORT USERNAME PASSWORD [ODBC-NAME [ODBC-USER ODBC-PASSWORD]]
''' The data source needs a table Items (Code TEXT PRIMARY KEY, Name TEXT); the server requires an
''' ODBC user and password even where the driver ignores them.
''' </summary>
Module Program

    ''' <summary>
    ''' At least four arguments are needed; CInt throws when the port text is not a number.
    ''' </summary>
    Sub Main(iArguments As String())
        Dim lAddress As String = iArguments(0)
        Dim lPort As Integer = CInt(iArguments(1))
        Dim lUsername As String = iArguments(2)
        Dim lPassword As String = iArguments(3)

        ' These are the same settings as the client below except for a suffixed password, so the
        ' server's check against its hosting settings fails and mConnect reports that.
        Dim lWrong As New Client(lAddress, lPort, lUsername, lPassword & "-wrong", Nothing, "Example", "EXAMPLE", "ClientExample", "1.0")
        Console.WriteLine("connect with a wrong password: {0}", lWrong.mConnect())

        Dim lClient As New Client(lAddress, lPort, lUsername, lPassword, Nothing, "Example", "EXAMPLE", "ClientExample", "1.0")
        Console.WriteLine("available: {0}", lClient.mIsAvailable())
        ' Arguments are evaluated left to right, so pClientGUID is read after mConnect and shows
        ' the GUID that call set.
        Console.WriteLine("connect: {0}, client {1}", lClient.mConnect(), lClient.pClientGUID)
        ' ?. yields Nothing when mGetAbout gives Nothing, which WriteLine prints as empty text.
        Console.WriteLine("about: version {0}", lClient.mGetAbout()?.pVersion)

        Console.WriteLine("save print device: {0}", lClient.mSavePrintDevice("Example printer", "127.0.0.1", 9100, EPrintDevice.FILE))
        For Each lDevice In lClient.mGetPrintDevices()
            Console.WriteLine("  print device {0} {1} {2}", lDevice.pGuid, lDevice.pDescription, lDevice.pBrightCode)
        Next

        ' The ISO time ("s") makes the content differ on each run, so the text read back shows
        ' whether it came from this upload.
        Dim lContent = Text.Encoding.UTF8.GetBytes("Hello from the client example, " & Date.Now.ToString("s"))
        Console.WriteLine("file to server: {0} ({1} bytes)", lClient.mFileToServer("example.txt", lContent), lContent.Length)
        Dim lBack = lClient.mFileToClient("example.txt")
        ' A Nothing result is printed as the word Nothing rather than decoded.
        Console.WriteLine("file to client: {0}", If(lBack Is Nothing, "Nothing", Text.Encoding.UTF8.GetString(lBack)))

        ' The database part needs a fifth argument, the ODBC name; user and password are taken
        ' from arguments six and seven only when both are there, so five or six arguments use
        ' "example" for both.
        If iArguments.Length > 4 Then
            Dim lCode As New TableColumn With {.pName = "Code", .pType = OdbcType.VarChar, .pSize = 20}
            Dim lName As New TableColumn With {.pName = "Name", .pType = OdbcType.VarChar, .pSize = 100}
            Dim lRow As New TableRow With {.pTableCells = {New TableCell With {.Name = "Code", .Value = "A1"},
                                                           New TableCell With {.Name = "Name", .Value = "Saved " & Date.Now.ToString("s")}}}
            ' The same lCode object serves as the column, the unique column and, below, the
            ' where-condition column.
            Dim lToServer As New DatabaseExecute_Request_ActionTableToServer With {
                .pActionId = Guid.NewGuid, .pActionType = EActionType.TABLE_TO_SERVER, .pTableName = "Items",
                .pColumns = {lCode, lName}, .pUniqueColumns = {lCode}, .pRows = {lRow}}
            Dim lToClient As New DatabaseExecute_Request_ActionTableToClient With {
                .pActionId = Guid.NewGuid, .pActionType = EActionType.TABLE_TO_CLIENT, .pTableName = "Items",
                .pColumns = {lCode, lName},
                .pWhereConditions = {New DatabaseExecute_Request_WhereCondition With {.pColumn = lCode, .pCompareType = EWhereConditionCompareType.IS_EQUAL, .pValue = "A1"}}}

            ' Both actions go in one call, with the write of row A1 listed before the read that
            ' filters on Code = A1.
            Dim lResults = lClient.mDatabaseExecute(iArguments(4), If(iArguments.Length > 6, iArguments(5), "example"), If(iArguments.Length > 6, iArguments(6), "example"), New List(Of DatabaseExecute_Request_BaseAction) From {lToServer, lToClient})
            Console.WriteLine("database execute: {0}", If(lResults Is Nothing, "Nothing", lResults.Count & " results"))
            ' If(lResults, ...) gives an empty list for a Nothing result, so the loop is skipped
            ' instead of throwing.
            For Each lResult In If(lResults, New List(Of DatabaseExecute_Response_BaseAction))
                ' Results are told apart by their runtime type; any other type is passed over.
                If TypeOf lResult Is DatabaseExecute_Response_ActionTableToServer Then
                    Dim lAdded = DirectCast(lResult, DatabaseExecute_Response_ActionTableToServer)
                    Console.WriteLine("  table to server: {0} added, {1} changed", lAdded.pNumberOfRecordsAdded, lAdded.pNumberOfRecordsChanged)
                ElseIf TypeOf lResult Is DatabaseExecute_Response_ActionTableToClient Then
                    For Each lRead In DirectCast(lResult, DatabaseExecute_Response_ActionTableToClient).pRows
                        Console.WriteLine("  table to client: " & String.Join(", ", lRead.pTableCells.Select(Function(q) q.Name & "=" & CStr(q.Value))))
                    Next
                End If
            Next
        End If

        Dim lRequests = lClient.mGetRequests(Nothing)
        ' lRequests?.Count prints empty text for Nothing, and Distinct lists each action name
        ' once, however often it was logged.
        Console.WriteLine("request log: {0} entries, actions {1}", lRequests?.Count, String.Join(", ", If(lRequests, New List(Of AgentGetRequests_Response_Request)).Select(Function(q) q.pAction.ToString).Distinct))
        Console.WriteLine("disconnect: {0}", lClient.mDisconnect())
    End Sub

End Module
