Imports System.ServiceModel
Imports BriroVia
Imports BriroVia.NActions

Namespace Server
    ''' <summary>
    ''' The service's start and stop as the README runs them: BriroVia.exe /console, stopped with Enter,
    ''' in a copy of the server's build folder whose Settings.ini gives port 5207.
    ''' </summary>
    Public Class ServiceTests

        <Fact>
        Public Sub StopSavesTheRequestLogAndTheNextStartReadsItBack()
            ' Walks up from the test's base directory one folder at a time until a folder holding
            ' 003_BriroVia is found; if no folder above has it, GetDirectoryName ends at Nothing
            ' once the root is passed, and the loop then stops with an exception.
            Dim lBuild As String = AppDomain.CurrentDomain.BaseDirectory
            Do Until IO.Directory.Exists(IO.Path.Combine(lBuild, "003_BriroVia"))
                lBuild = IO.Path.GetDirectoryName(lBuild.TrimEnd(IO.Path.DirectorySeparatorChar))
            Loop
            lBuild = IO.Path.Combine(lBuild, "003_BriroVia", "src", "bin", "Debug")
            ' A fresh folder under the temp path, named by a GUID in "N" form, so each run writes
            ' its own Settings.ini and Data files apart from the build output and from earlier
            ' runs.
            Dim lFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "Service-" & Guid.NewGuid.ToString("N"))
            IO.Directory.CreateDirectory(lFolder)
            ' GetFiles without a search option lists only the top-level files, so the build's
            ' subfolders are not copied.
            For Each lFile In IO.Directory.GetFiles(lBuild)
                IO.File.Copy(lFile, IO.Path.Combine(lFolder, IO.Path.GetFileName(lFile)))
            Next
            BRIGHT_Framework_Lib_Ini.Ini.mSet(IO.Path.Combine(lFolder, "Settings.ini"), "Hosting", "Port", "5207")

            ' One channel is made once and reused for both service runs, so both runs are reached
            ' at the same address.
            Dim lIndex = New ChannelFactory(Of IIndex)(New BasicHttpBinding, "http://127.0.0.1:5207/").CreateChannel()
            ' Fills in the credentials from the settings held in this test process's
            ' NApplication.Memory, changes the request it is given and returns that same object.
            Dim lSign = Function(iRequest As NGeneral.NModels.Request) As NGeneral.NModels.Request
                            iRequest.pCredentialsUsername = NApplication.Memory.pSettings.pHostingUsername
                            iRequest.pCredentialsPassword = NApplication.Memory.pSettings.pHostingPassword
                            Return iRequest
                        End Function
            ' Starts the copied exe, opens a session, hands its GUID to the call, and always stops
            ' the service in Finally, even when the call throws.
            Dim lRun = Function(iCall As Func(Of String, List(Of NAgentGetRequests.NModels.NResponse.Request))) As List(Of NAgentGetRequests.NModels.NResponse.Request)
                           Dim lService = ServerFixture.mStartStandIn(IO.Path.Combine(lFolder, "BriroVia.exe"), "/console", 5207)
                           Try
                               Dim lSession = lIndex.mSessionOpen(lSign(New NSessionOpen.NModels.Request With {.pClientProduct = "Service", .pClientVersion = "1.0", .pClientDealer = "Dealer", .pClientLicense = "Licence"})).pSessionGUID
                               Return iCall(lSession)
                           Finally
                               ' The empty line on standard input is the Enter that the /console
                               ' mode waits for.
                               lService.StandardInput.WriteLine()
                               ' A service that does not stop is killed, so it is not left on 5207 for the next run.
                               Dim lStopped As Boolean = lService.WaitForExit(60000)
                               If Not lStopped Then lService.Kill()
                               ' The assertion comes after Kill, so a failure is reported only
                               ' once the process is gone.
                               Assert.True(lStopped, "BriroVia.exe did not stop on Enter")
                           End Try
                       End Function
            ' lSign returns the base Request type, so the CType is needed to pass it back to
            ' mAgentGetRequests.
            Dim lRequests = Function(iSession As String) lIndex.mAgentGetRequests(CType(lSign(New NAgentGetRequests.NModels.Request With {.pSessionGUID = iSession, .pFromSerialno = 0}), NAgentGetRequests.NModels.Request)).pRequests

            ' The request log is kept in memory while the service runs and written only when it stops.
            Dim lFirst = lRun(lRequests)
            ' After the first stop, the GUID of the last request listed must already be in
            ' Data\Request.xml inside the copy.
            Assert.True(IO.File.ReadAllText(IO.Path.Combine(lFolder, "Data", "Request.xml")).Contains(lFirst.Last.pGUID))
            ' The second run starts from the same folder, so its list must contain that GUID
            ' again, read back from the file.
            Dim lSecond = lRun(lRequests)
            Assert.Contains(lSecond, Function(q) q.pGUID = lFirst.Last.pGUID)
        End Sub

    End Class
End Namespace
