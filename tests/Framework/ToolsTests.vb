Imports BRIGHT_Framework
Imports BRIGHT_Framework.BS_Tools.BS_System
Imports BRIGHT_Framework.NTools
Imports BRIGHT_Framework.NTools.NEncryptie
Imports BRIGHT_Framework.NTools.NSerialization
Imports BRIGHT_Framework.Tools.Encryptie

Namespace Framework
    Public Class ToolsTests

        <Fact>
        Public Sub Base64DecodesUtf8AndRejectsMalformedText()
            ' The text has non-ASCII letters, so the round trip holds only if the decoder reads
            ' the bytes as UTF-8.
            Assert.Equal("Grüße", Base64.Base64Decode(Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("Grüße"))))
            ' Assert.Throws matches the exact type, so the decoder must raise a plain Exception,
            ' not a subclass such as FormatException.
            Assert.Throws(Of Exception)(Function() Base64.Base64Decode("not base64!"))
        End Sub

        <Fact>
        Public Sub Md5GivesLowercaseHex()
            ' The expected hash is written as 32 lowercase hex digits.
            Assert.Equal("900150983cd24fb0d6963f7d28e17f72", MD5Generator.mGetMD5("abc"))
        End Sub

        Public Class Node
            Inherits Serializable
            Public Property Name As String
            Public Property Link As Node
            Public Property Children As List(Of Node)
        End Class

        <Fact>
        Public Sub SerializerKeepsTheObjectGraphWithItsCycles()
            Dim lRoot As New Node With {.Name = "root"}
            ' Root and child point at each other through both Link and Children, giving two
            ' cycles.
            Dim lChild As New Node With {.Name = "child", .Link = lRoot, .Children = New List(Of Node) From {lRoot}}
            lRoot.Link = lChild
            lRoot.Children = New List(Of Node) From {lChild}
            Dim lPath = IO.Path.GetTempFileName()
            Dim lSerializer As New Serializer(Of Node)
            lSerializer.mSave(lPath, lRoot)
            ' The graph is loaded before the file is overwritten by the leaf below.
            Dim lLoaded = lSerializer.mLoad(lPath)
            ' A node without a link and with an empty list saves and loads back.
            lSerializer.mSave(lPath, New Node With {.Name = "leaf", .Children = New List(Of Node)})
            Assert.Equal("leaf", lSerializer.mLoad(lPath).Name)
            IO.File.Delete(lPath)
            Assert.Equal("root", lLoaded.Name)
            Assert.Equal("child", lLoaded.Link.Name)
            ' Assert.Same checks identity: loading must rebuild one object per node and not
            ' separate copies.
            Assert.Same(lLoaded.Link, lLoaded.Children(0))
            Assert.Same(lLoaded, lLoaded.Link.Link)
        End Sub

        <Fact>
        Public Sub MimeMappingUsesItsTableAndGivesNothingForAMissingFile()
            ' A fresh GUID-named folder keeps runs from seeing each other's files.
            Dim lFolder = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
            ' The extension is upper case, so the table lookup must ignore case.
            IO.File.WriteAllText(IO.Path.Combine(lFolder, "Report.PDF"), "%PDF-1.4")
            Assert.Equal("application/pdf", NSystem.MimeMapping.mGetMimeType(IO.Path.Combine(lFolder, "Report.PDF"), False))
            Assert.Null(NSystem.MimeMapping.mGetMimeType(IO.Path.Combine(lFolder, "missing.pdf"), False))
            IO.Directory.Delete(lFolder, True)
        End Sub

        <Fact>
        Public Sub MathRangeIsMeanPlusMinusTwoDeviations()
            ' Mean is 5, and the squared deviations add to 32, giving a population deviation of 2
            ' (32 / 8 = 4). So 5 ± 4 gives 1 and 9; a sample deviation would not give whole
            ' numbers.
            Assert.Equal({1D, 9D}, NSystem.Math.mGetRange(New List(Of Decimal) From {2, 4, 4, 4, 5, 5, 7, 9}))
            ' An empty list gives zeros and does not fail.
            Assert.Equal({0D, 0D}, NSystem.Math.mGetRange(New List(Of Decimal)))
        End Sub

        <Fact>
        Public Sub DatesFollowIso8601Weeks()
            Dim lFriday As New Date(2021, 1, 1)
            ' This Friday's week has its Thursday in the previous year, so under ISO rules it is
            ' week 53 of that year.
            Assert.Equal(53, lFriday.mGetWeeknumberWeek_Iso8601())
            Assert.Equal("2020-53", lFriday.mGetFormatedYearWeek_Iso8601())
            ' Week 1 starts on the Monday of the week that holds the year's first Thursday.
            Assert.Equal(New Date(2021, 1, 4), NType.DateTime.mGetDate(2021, 1))
            Assert.Equal(New Date(2020, 12, 28), lFriday.mGetWeeknumberFirstDate())
            ' Counting from Monday, Friday is 5; counting from Sunday, it is 6.
            Assert.Equal(5, lFriday.mGetDaynumber())
            Assert.Equal(6, lFriday.mGetDaynumber(EFirstDayOfWeek.Sunday))
            Assert.Equal("20210101", lFriday.mGetKeyDate())
            ' The first argument minus the second, so a later first date gives a positive count.
            Assert.Equal(3D, NType.DateTime.mGetNumberOfDays(lFriday.AddDays(3), lFriday))
            ' Here the first date is earlier, so the count is negative.
            Assert.Equal(-2.3D, NType.DateTime.mGetNumberOfWeeks(New Date(2024, 1, 1), New Date(2024, 1, 18)))
        End Sub

        <Fact>
        Public Sub StringAndArrayExtensions()
            ' mTrim removes the given text repeatedly from both ends.
            Assert.Equal("a", mTrim("--a--", "-"))
            ' "ab" is removed twice from the start, leaving "c".
            Assert.Equal("c", mTrimBegin("ababc", "ab"))
            ' Three padding characters are split one before and two after the text.
            Assert.Equal(".ab..", mFixedLength("ab", 5, "."c, NControls.NBase.NEnums.EAlignHorizontal.CENTER))
            ' A longer text is cut; RIGHT keeps its last four characters.
            Assert.Equal("defg", mFixedLength("abcdefg", 4, "."c, NControls.NBase.NEnums.EAlignHorizontal.RIGHT))
            ' Nothing is padded as if it were empty.
            Assert.Equal("...", mFixedLength(Nothing, 3, "."c, NControls.NBase.NEnums.EAlignHorizontal.LEFT))
            Dim lArray As Integer() = {1, 2, 3}
            ' The array is typed as Integer() so Add takes its element type.
            Assert.Equal({1, 2, 3, 4}, Add(lArray, 4))
        End Sub

        <Fact>
        Public Sub StackPathAndEnum()
            ' The stack text must name the method that asked for it.
            Assert.Contains("StackPathAndEnum", NApplication.Stack.mGetStack())
            ' A leading "~\" is resolved against the current directory, and an absolute path comes
            ' back unchanged.
            Assert.Equal(IO.Path.Combine(Environment.CurrentDirectory, "data"), NSystem.Path.mGetPath("~\data"))
            Assert.Equal("C:\data", NSystem.Path.mGetPath("C:\data"))
            Assert.Equal(NDns.NEnums.ESpfResult.SoftFail, NToolbox.Enum.mGetValue(Of NDns.NEnums.ESpfResult)("SoftFail"))
            Assert.Equal("Unresolved", NToolbox.Enum.mGetName(NDns.NEnums.ESpfResult.Unresolved))
            Assert.Equal(7, NToolbox.Enum.mGetItems(Of NDns.NEnums.ESpfResult)().Count)
        End Sub

        <Fact>
        Public Sub MonitorRunsTasksAtMostMaxAtOnce()
            ' At most two of the added tasks may run at the same time.
            Dim lMonitor As New NThreading.Monitor(2)
            Dim lRunning As Integer, lMostRunning As Integer
            For i = 1 To 5
                lMonitor.mAdd(Function(iArguments)
                                  ' Increment returns the count including this task. The maximum
                                  ' is then updated under a lock so two tasks can't overwrite each
                                  ' other's reading.
                                  Dim lNow = Threading.Interlocked.Increment(lRunning)
                                  SyncLock lMonitor
                                      lMostRunning = Math.Max(lMostRunning, lNow)
                                  End SyncLock
                                  ' The sleep makes tasks overlap, so a broken limit would show up
                                  ' as a count above 2.
                                  Threading.Thread.Sleep(150)
                                  Threading.Interlocked.Decrement(lRunning)
                                  ' Task 5 throws only after releasing its count, so the count
                                  ' stays correct and its result is Nothing.
                                  If iArguments(0) = 5 Then Throw New InvalidOperationException()
                                  Return iArguments(0) * 10
                              End Function, i)
            Next
            ' The asserts right after this call rely on it returning only once all five tasks are
            ' done.
            lMonitor.mStart(False)
            Assert.Equal(0, lMonitor.pCountOpen)
            Assert.Equal(5, lMonitor.pCountReady)
            Assert.Equal(2, lMostRunning)
            ' Results come back in the order the tasks were added.
            Assert.Equal(New Object() {10, 20, 30, 40, Nothing}, lMonitor.mGetResults().ToArray())
        End Sub

        Public Class Sale
            Public Property Group As String
            Public Property Amount As Decimal
        End Class

        <Fact>
        Public Sub RangeGroupsRowsIntoItsBuckets()
            ' The keys are A and B, and A is the target. The final True adds an "Others" bucket
            ' for any key not listed.
            Dim lRange As New BS_Web.BS_Basic.Range(New List(Of Object) From {"A", "B"}, New List(Of Object) From {"A"}, True)
            lRange.mSetKey(Function(s As Sale) s.Group)
            lRange.mSetValue(Function(s As Sale) s.Amount, BS_Web.BS_Basic.Range.EValueType.SUM)
            lRange.mDataBind(New List(Of Sale) From {New Sale With {.Group = "A", .Amount = 2}, New Sale With {.Group = "A", .Amount = 3},
                                                     New Sale With {.Group = "B", .Amount = 5}, New Sale With {.Group = "C", .Amount = 10}})
            ' C is not a listed key and lands in "Others".
            Assert.Equal({"A", "B", "Others"}, lRange.pData.Select(Function(d) d.pText))
            ' A sums 2 + 3 = 5 over two rows; B holds 5 and Others holds 10, one row each.
            Assert.Equal(New Decimal?() {5, 5, 10}, lRange.pData.Select(Function(d) d.pValue))
            Assert.Equal({2L, 1L, 1L}, lRange.pData.Select(Function(d) d.pCount))
            Assert.Equal({True, False, False}, lRange.pData.Select(Function(d) d.pInsideTarget.Value))
        End Sub

        <Fact>
        Public Sub RangeKeepsFractionalStepsAndNumericOthers()
            Dim lSteps As New BS_Web.BS_Basic.Range(0.5D, 0D, 0D, 2D, 2D, False)
            lSteps.mSetKey(Function(s As Sale) s.Amount, 1)
            lSteps.mSetValue(Function(s As Sale) s.Amount, BS_Web.BS_Basic.Range.EValueType.SUM, 1)
            lSteps.mDataBind(New List(Of Sale) From {New Sale With {.Amount = 0.5D}, New Sale With {.Amount = 1.5D}})
            ' Five buckets at half steps from 0 to 2. Empty buckets hold Nothing, not zero.
            Assert.Equal(New Decimal?() {Nothing, 0.5D, Nothing, 1.5D, Nothing}, lSteps.pData.Select(Function(d) d.pValue))
            Dim lOthers As New BS_Web.BS_Basic.Range(New List(Of Object) From {1D, 2D}, New List(Of Object) From {1D}, True)
            lOthers.mSetKey(Function(s As Sale) s.Amount)
            lOthers.mSetValue(Function(s As Sale) s.Amount, BS_Web.BS_Basic.Range.EValueType.SUM)
            lOthers.mDataBind(New List(Of Sale) From {New Sale With {.Amount = 1D}, New Sale With {.Amount = 3D}})
            ' Key 2 has no rows and gives Nothing; the unlisted 3 goes to Others.
            Assert.Equal(New Decimal?() {1D, Nothing, 3D}, lOthers.pData.Select(Function(d) d.pValue))
        End Sub

        <Fact>
        Public Sub UnitsOfOneTypeAddUpIntoANewUnit()
            Dim lLeft = NControls.NBase.NModels.Unit.mPixel(10)
            Dim lSum = lLeft + NControls.NBase.NModels.Unit.mPixel(5)
            Assert.Equal(15, lSum.pValue)
            ' Adding returns a new Unit and leaves the left operand at 10.
            Assert.Equal(10, lLeft.pValue)
            ' A percentage added to pixels leaves the value at 15.
            Assert.Equal(15, (lSum + NControls.NBase.NModels.Unit.mPercentage(50)).pValue)
        End Sub

        <Fact>
        Public Sub BsToolsKeepStatesFilesAndVersions()
            Dim lStates = Application.pApplicationStates
            ' The states folder exists as soon as it is asked for.
            Assert.True(IO.Directory.Exists(lStates))
            Application.pApplicationShutdown = Application.EShutdownAction.SILENT
            Assert.Equal(Application.EShutdownAction.SILENT, Application.pApplicationShutdown)
            ' Setting the shutdown action back to NONE keeps it from affecting anything that runs
            ' later.
            Application.pApplicationShutdown = Application.EShutdownAction.NONE
            Assert.Equal(Application.EShutdownAction.NONE, Application.pApplicationShutdown)
            ' The executable's exit code is returned.
            Assert.Equal(3, Application.mRunExecutable("sh", {"-c", "exit 3"}))

            Dim lFolder = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())
            Assert.True(FileSystem.mCreateDirectoryIfNotExists(lFolder))
            IO.File.WriteAllText(IO.Path.Combine(lFolder, "new.txt"), "new")
            IO.File.WriteAllText(IO.Path.Combine(lFolder, "old.txt"), "old")
            ' The move replaces the existing destination, leaving one file that holds the moved
            ' text.
            Assert.True(FileSystem.mFileMove(IO.Path.Combine(lFolder, "new.txt"), IO.Path.Combine(lFolder, "old.txt")))
            Assert.Equal({"old.txt"}, IO.Directory.GetFiles(lFolder).Select(Function(f) IO.Path.GetFileName(f)))
            Assert.Equal("new", IO.File.ReadAllText(IO.Path.Combine(lFolder, "old.txt")))
            ' The missing source raises exactly FileNotFoundException.
            Assert.Throws(Of IO.FileNotFoundException)(Function() FileSystem.mFileMove(IO.Path.Combine(lFolder, "gone.txt"), IO.Path.Combine(lFolder, "old.txt")))
            ' The destination set aside before the failed move is put back.
            Assert.Equal({"new"}, IO.Directory.GetFiles(lFolder).Select(Function(f) IO.File.ReadAllText(f)))
            IO.Directory.Delete(lFolder, True)
            ' The slash, colon and question mark are dropped, leaving "abc.txt".
            Assert.Equal("abc.txt", FileSystem.mGetSafeFileName("a/b:c?.txt"))
        End Sub

    End Class
End Namespace
