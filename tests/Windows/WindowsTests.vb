Imports System.Reflection
Imports BRIGHT_Framework.NWindows
Imports BRIGHT_Framework.NWindows.NForms
Imports C = BRIGHT_Framework.NWindows.NControls
Imports T = BRIGHT_Framework.NWindows.NForms.NTemplates
Imports WF = System.Windows.Forms

Namespace WinForms
    Public Class Item
        ''' <summary>
        ''' The property names are what the grid columns' pRecordVisibleMember refers to.
        ''' </summary>
        Public Property pName As String
        Public Property pCity As String
    End Class

    <Collection("Windows")>
    Public Class WindowsTests

        ''' <summary>
        ''' OnMouseDown is protected, so it is invoked through reflection with a left-button single
        ''' click at point (1, 1).
        ''' </summary>
        Private Shared Sub Press(iControl As WF.Control)
            ' The event a touch on the control raises, through the control's own handler.
            GetType(WF.Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(iControl, {New WF.MouseEventArgs(WF.MouseButtons.Left, 1, 1, 1, 0)})
        End Sub

        ''' <summary>
        ''' A new list is built on each call, so one test's selection cannot reach another. Tests
        ''' select by index, and only the second record's city contains "ou".
        ''' </summary>
        Private Shared Function Items() As List(Of Item)
            Return New List(Of Item) From {New Item With {.pName = "Anna", .pCity = "Delft"}, New Item With {.pName = "Bram", .pCity = "Gouda"},
                                           New Item With {.pName = "Carla", .pCity = "Breda"}, New Item With {.pName = "Dirk", .pCity = "Assen"}}
        End Function

        <Fact>
        Public Sub MessageShowsTheTextAndReturnsTheChoiceAskingTwiceWhenDouble()
            ' The timed callbacks fire from the message loop that the modal message runs, so they
            ' answer the dialog while mMessage is blocking.
            Ui.Run(Sub()
                       Dim lHost = Ui.NewHost()
                       Dim lText As String = Nothing
                       Dim lOpenAfterFirstYes As Boolean
                       ' At 400 ms the message is open: its text is captured, and yes is clicked
                       ' for the first time.
                       Ui.Later(400, Sub()
                                         Dim lMessage = Handler.mGetForm(Of T.Message)()
                                         lText = Ui.Find(Of WF.Label)(lMessage, "wLblMessage").Text
                                         Ui.Find(Of C.Button)(lMessage, "wBtnYes").mClick(False)
                                     End Sub)
                       ' At 900 ms the double confirmation must still be showing and asking again.
                       ' The second yes ends it.
                       Ui.Later(900, Sub()
                                         Dim lMessage = Handler.mGetForm(Of T.Message)()
                                         lOpenAfterFirstYes = lMessage.Visible
                                         Ui.Find(Of C.Button)(lMessage, "wBtnYes").mClick(False)
                                     End Sub)
                       ' mMessage returns only after both yes clicks have been made.
                       Assert.Equal(T.Message.EResult.YES, lHost.mMessage(T.Message.EMode.CONFIRMATION_DOUBLE, "Delete the device ""Zebra""?"))
                       ' Quotes inside the text stay, with its first and last characters.
                       Assert.Equal("Delete the device ""Zebra""?", lText)
                       Assert.True(lOpenAfterFirstYes)
                       ' A timeout closes the message without a choice.
                       Assert.Equal(T.Message.EResult.NOTSET, lHost.mMessage(T.Message.EMode.INFORMATION, "Saved", 300))
                       Ui.Close(lHost)
                   End Sub)
        End Sub

        <Fact>
        Public Sub WaitTurnsOnOverTheFormAndOffAgain()
            Ui.Run(Sub()
                       Dim lHost = Ui.NewHost()
                       ' mWaitOn reports True, and the wait form is then fetched from Handler.
                       Assert.True(lHost.mWaitOn())
                       Dim lWait = Handler.mGetForm(Of T.Wait)()
                       Assert.True(lWait.Visible)
                       ' The wait form covers the host exactly.
                       Assert.Equal(lHost.Bounds, lWait.Bounds)
                       Assert.True(lHost.mWaitOff())
                       ' The same instance is still readable after mWaitOff and reports itself
                       ' hidden.
                       Assert.False(lWait.Visible)
                       Ui.Close(lHost)
                   End Sub)
        End Sub

        <Fact>
        Public Sub PhoneCodeRefusesAWrongCodeSaysSoAndAnswersNoChange()
            Ui.Run(Sub()
                       Dim lHost = Ui.NewHost()
                       Dim lShownCode As String = Nothing
                       Dim lRefusal As T.Message.EMode? = Nothing
                       ' Four timed steps drive the dialog: read the code and check, enter a wrong
                       ' code and check, dismiss the refusal, then cancel.
                       Ui.Later(500, Sub()
                                         Dim lDialog = Handler.mGetForm(Of T.PhoneCode)()
                                         lShownCode = Ui.Find(Of C.Phonecode)(lDialog, "wPhcFirstCode").pCode
                                         ' Check is pressed before any second code has been
                                         ' entered.
                                         Ui.Find(Of C.Button)(lDialog, "wBtnCheck").mClick(False)
                                     End Sub)
                       Ui.Later(1000, Sub()
                                          Dim lDialog = Handler.mGetForm(Of T.PhoneCode)()
                                          ' Thirty-six sevens fill the whole second code, yet the
                                          ' check refuses them.
                                          Ui.Find(Of C.Phonecode)(lDialog, "wPhcSecondCode").pCode = New String("7"c, 36)
                                          Ui.Find(Of C.Button)(lDialog, "wBtnCheck").mClick(False)
                                      End Sub)
                       Ui.Later(1800, Sub()
                                          Dim lMessage = Handler.mGetForm(Of T.Message)()
                                          ' Only a visible message's mode is recorded. A refusal
                                          ' that never showed leaves lRefusal as Nothing, and the
                                          ' assertion fails.
                                          If lMessage.Visible Then lRefusal = lMessage.pMode
                                          Ui.Find(Of C.Button)(lMessage, "wBtnOk").mClick(False)
                                      End Sub)
                       Ui.Later(2600, Sub() Ui.Find(Of C.Button)(Handler.mGetForm(Of T.PhoneCode)(), "wBtnCancel").mClick(False))
                       ' mShowPhoneCode returns only once Cancel is clicked, and answers NOCHANGE.
                       Assert.Equal(T.PhoneCode.EResult.NOCHANGE, lHost.mShowPhoneCode())
                       Assert.Equal(36, lShownCode.Length)
                       Assert.Equal(T.Message.EMode.FAILED, lRefusal)
                       ' Nothing passed the check: no licence was stored and none is read.
                       Dim lFolder = IO.Path.GetDirectoryName(GetType(Form).Assembly.Location)
                       ' The licence file is looked for beside the framework's assembly.
                       Assert.False(IO.File.Exists(IO.Path.Combine(lFolder, "BRIGHT.LIC")))
                       Assert.Equal(0, BRIGHT_Framework.NCommon.LicencePhoneCode.mGetLicenceNo())
                       Ui.Close(lHost)
                   End Sub)
        End Sub

        <Fact>
        Public Sub KeyboardTypesIntoTheFocusedTextbox()
            Ui.Run(Sub()
                       Dim lHost = Ui.NewHost()
                       Dim lTextbox As New C.Textbox With {.Bounds = New Drawing.Rectangle(3, 30, 234, 26)}
                       lHost.Controls.Add(lTextbox)
                       Ui.Pump(100)
                       ' Focusing the WinForms TextBox inside the framework Textbox is what brings
                       ' up the keyboard.
                       lTextbox.Controls.OfType(Of WF.TextBox).First().Focus()
                       Ui.Pump(200)
                       Dim lKeyboard = C.Keyboard.mInstance()
                       Assert.True(lKeyboard.Visible)
                       ' The single keyboard moves into the form of the focused control.
                       Assert.Same(lHost, lKeyboard.Parent)
                       ' Shift applies to the next key only, so q and w stay lower case and the
                       ' result is "qwA".
                       For Each lKey In {"wBtnQ", "wBtnW", "wBtnShift", "wBtnA"}
                           Press(Ui.Find(Of WF.Control)(lKeyboard, lKey))
                           ' The pump lets each key's typing pass through the message loop before
                           ' the next press.
                           Ui.Pump(50)
                       Next
                       Assert.Equal("qwA", lTextbox.pValue)
                       ' No pump follows Backspace, so its effect is already in pValue.
                       Press(Ui.Find(Of WF.Control)(lKeyboard, "wBtnBackspace"))
                       Assert.Equal("qw", lTextbox.pValue)
                       ' The keyboard is hidden so that the next test does not start with it
                       ' showing.
                       C.Keyboard.mHide()
                       Ui.Close(lHost)
                   End Sub)
        End Sub

        <Fact>
        Public Sub NumericTextboxKeepsOnlyDigitsWhenLeft()
            Ui.Run(Sub()
                       Dim lHost = Ui.NewHost()
                       Dim lNumeric As New C.Textbox With {.Bounds = New Drawing.Rectangle(3, 30, 234, 26), .pMode = C.Textbox.EMode.NUMERIC}
                       Dim lOther As New C.Textbox With {.Bounds = New Drawing.Rectangle(3, 70, 234, 26)}
                       lHost.Controls.Add(lNumeric)
                       lHost.Controls.Add(lOther)
                       Ui.Pump(100)
                       lNumeric.Controls.OfType(Of WF.TextBox).First().Focus()
                       ' The letter goes straight into the value. It is checked only after focus
                       ' has moved on.
                       lNumeric.pValue = "12a3"
                       ' Focusing the other box is what makes the numeric box lose focus.
                       lOther.Controls.OfType(Of WF.TextBox).First().Focus()
                       Ui.Pump(100)
                       ' "12a3" becomes "123": the digits stay, in order.
                       Assert.Equal("123", lNumeric.pValue)
                       C.Keyboard.mHide()
                       Ui.Close(lHost)
                   End Sub)
        End Sub

        <Fact>
        Public Sub PhonecodeSplitsTheCodeOverNineBoxesAndDropsNonDigits()
            Ui.Run(Sub()
                       Dim lHost = Ui.NewHost()
                       ' With pShowKeyboardOnFocus off, the shared keyboard stays out of this
                       ' test.
                       Dim lCode As New C.Phonecode With {.Bounds = New Drawing.Rectangle(0, 30, 240, 76), .pShowKeyboardOnFocus = False}
                       lHost.Controls.Add(lCode)
                       Ui.Pump(100)
                       lCode.pCode = "12345"
                       ' A short code is padded on the left to 36 digits, 31 zeros plus "12345".
                       ' Spread over nine boxes, that is four digits each.
                       Assert.Equal(New String("0"c, 31) & "12345", lCode.pCode)
                       Dim lBox As WF.TextBox = CType(lCode.Controls.Find("_txtField1", True)(0), WF.TextBox)
                       lBox.Text = "9x8"
                       ' Typing "9x8" keeps only the digits, "98".
                       Assert.Equal("98", lBox.Text)
                       ' Any box short of four digits leaves the code unset.
                       Assert.Null(lCode.pCode)
                       Ui.Close(lHost)
                   End Sub)
        End Sub

        <Fact>
        Public Sub HerarchieDrawsTheTreeAndSelectsATouchedItem()
            Ui.Run(Sub()
                       Dim lHost = Ui.NewHost()
                       lHost.ClientSize = New Drawing.Size(320, 400)
                       Dim lTree As New C.Herarchie With {.Bounds = New Drawing.Rectangle(0, 25, 320, 355), .pItemWidth = 100, .pItemHeight = 60}
                       ' mSet creates the root, and one node is added above and one below it. That
                       ' makes the three controls counted after layout.
                       Dim lRoot = lTree.mSet("root", "Root")
                       lRoot.mAddParent("parent", "Parent")
                       Dim lChild = lRoot.mAddChild("child", "Child")
                       Dim lSelected As Object = Nothing
                       AddHandler lTree.eSelect, Sub() lSelected = lTree.pSelected
                       lHost.Controls.Add(lTree)
                       Ui.Pump(300)
                       Assert.Equal(3, lTree.Controls.Count)
                       ' The touch point is the child's centre, given in screen coordinates.
                       Dim lPoint = lChild.PointToScreen(New Drawing.Point(lChild.Width \ 2, lChild.Height \ 2))
                       ' The same start and end point make this a tap without movement.
                       lChild.hOnMouseUp(lChild, New NBasic.NEvent.MouseEventArgs(WF.MouseButtons.Left, lPoint, lPoint))
                       ' pSelected holds the touched node's key.
                       Assert.Equal("child", lSelected)
                       Ui.Close(lHost)
                   End Sub)
        End Sub

        <Fact>
        Public Sub PanelScrollsWhenDraggedAndClicksWhenPressedWithoutMoving()
            Ui.Run(Sub()
                       Dim lHost = Ui.NewHost()
                       Dim lPanel As New C.Panel With {.Bounds = New Drawing.Rectangle(0, 30, 200, 150), .AutoScroll = True, .pScrollEnabled = True, .pWidth = "50%"}
                       ' Ten 25-pixel rows at 30-pixel steps reach 9 × 30 + 25 = 295 pixels,
                       ' taller than the 150-pixel panel, so the panel can scroll.
                       For i As Integer = 0 To 9
                           lPanel.Controls.Add(New WF.Label With {.Text = "Row " & i, .Top = i * 30, .Height = 25})
                       Next
                       Dim lClicks As Integer
                       AddHandler lPanel.Click, Sub() lClicks += 1
                       lHost.Controls.Add(lPanel)
                       Ui.Pump(100)
                       ' The form sizes its panels when it is resized.
                       lHost.Height += 1
                       ' The 50% width is taken from the host's 240-pixel client width, giving 120
                       ' rather than the 200 in Bounds.
                       Assert.Equal(120, lPanel.Width)
                       ' The drag runs from y 120 up to y 80, which is 40 pixels.
                       Dim lFrom = lPanel.PointToScreen(New Drawing.Point(20, 120))
                       Dim lTo = lPanel.PointToScreen(New Drawing.Point(20, 80))
                       lPanel.hOnMouseDown(Nothing, New NBasic.NEvent.MouseEventArgs(WF.MouseButtons.Left, lFrom, lFrom))
                       lPanel.hOnMouseMove(Nothing, New NBasic.NEvent.MouseEventArgs(WF.MouseButtons.Left, lFrom, lTo))
                       lPanel.hOnMouseUp(Nothing, New NBasic.NEvent.MouseEventArgs(WF.MouseButtons.Left, lFrom, lTo))
                       ' Dragging up 40 pixels scrolls the content down by 40. AutoScrollPosition
                       ' reports this offset as negative.
                       Assert.Equal(-40, lPanel.AutoScrollPosition.Y)
                       ' A press that moved counts as a drag, not a click.
                       Assert.Equal(0, lClicks)
                       ' A press and a release at the same point count as one click.
                       lPanel.hOnMouseDown(Nothing, New NBasic.NEvent.MouseEventArgs(WF.MouseButtons.Left, lTo, lTo))
                       lPanel.hOnMouseUp(Nothing, New NBasic.NEvent.MouseEventArgs(WF.MouseButtons.Left, lTo, lTo))
                       Assert.Equal(1, lClicks)
                       Ui.Close(lHost)
                   End Sub)
        End Sub

        <Fact>
        Public Sub GridviewSelectsMovesAndFiltersToTheBestRow()
            Ui.Run(Sub()
                       Dim lHost = Ui.NewHost()
                       Dim lItems = Items()
                       Dim lGrid As New C.NGridview.Gridview With {.Bounds = New Drawing.Rectangle(0, 25, 240, 280)}
                       For Each lMember In {"pName", "pCity"}
                           ' Each column shows one property at half of the grid's width.
                           lGrid.pColumns.Add(New C.NGridview.NModels.Column With {.pHeaderTitle = lMember, .pRecordVisibleMember = lMember,
                               .pWidth = New BRIGHT_Framework.NControls.NBase.NModels.Unit(BRIGHT_Framework.NControls.NBase.NEnums.EUnitType.PERCENTAGE, 50)})
                       Next
                       lGrid.pDataSource = lItems
                       Dim lEvents As Integer
                       AddHandler lGrid.eSelected, Sub() lEvents += 1
                       lHost.Controls.Add(lGrid)
                       Ui.Pump(200)
                       ' Setting pSelected raises eSelected once.
                       lGrid.pSelected = lItems(1)
                       Assert.Equal(1, lEvents)
                       ' mSelectNext moves to the following record, index 2.
                       lGrid.mSelectNext()
                       Assert.Same(lItems(2), lGrid.pSelected)
                       ' Only Bram lives in a city holding "ou"; the filter moves the selection there.
                       lGrid.pFilter = "ou"
                       ' The test pumps for 600 ms before checking, so the filter's work in the
                       ' message loop can run.
                       Ui.Pump(600)
                       Assert.Same(lItems(1), lGrid.pSelected)
                       ' pSelectedVisible confirms that the chosen row is shown after filtering.
                       Assert.True(lGrid.pSelectedVisible)
                       Ui.Close(lHost)
                   End Sub)
        End Sub

        <Fact>
        Public Sub GridSelectsTheBoundRecord()
            Ui.Run(Sub()
                       Dim lHost = Ui.NewHost()
                       Dim lItems = Items()
                       Dim lGrid As New C.Grid With {.Bounds = New Drawing.Rectangle(0, 25, 240, 200), .pEnableSingleSelect = True}
                       lHost.Controls.Add(lGrid)
                       Ui.Pump(100)
                       lGrid.pDataSource = lItems
                       ' Binding the data after the grid is on the form selects the first record.
                       Assert.Same(lItems(0), lGrid.pSelected)
                       lGrid.pSelected = lItems(2)
                       ' CurrentRowIndex follows pSelected, so the third record is row 2.
                       Assert.Equal(2, lGrid.CurrentRowIndex)
                       Assert.Same(lItems(2), lGrid.pSelected)
                       Ui.Close(lHost)
                   End Sub)
        End Sub

        <Fact>
        Public Sub ButtonRunsItsClickAndShowsAFailingHandlerAsAMessage()
            Ui.Run(Sub()
                       Dim lHost = Ui.NewHost()
                       Dim lButton As New C.Button With {.pText = "Save", .Bounds = New Drawing.Rectangle(10, 30, 100, 60)}
                       ' Neither a button nor a label without text may stop the window from showing.
                       Dim lBare As New C.Button With {.Bounds = New Drawing.Rectangle(120, 30, 60, 60)}
                       Dim lLabel As New C.Label With {.Bounds = New Drawing.Rectangle(10, 100, 200, 20)}
                       lHost.Controls.AddRange({lButton, lBare, lLabel})
                       Ui.Pump(100)
                       ' Both handles exist only if creating the text-less controls did not throw.
                       Assert.True(lBare.IsHandleCreated AndAlso lLabel.IsHandleCreated)
                       Dim lClicks As Integer
                       AddHandler lButton.Click, Sub() lClicks += 1
                       lButton.mClick(False)
                       Assert.Equal(1, lClicks)
                       Dim lShown As T.Message.EMode? = Nothing
                       ' This second handler throws. The button shows that failure as a message,
                       ' which the timed callback reads and closes.
                       AddHandler lButton.Click, Sub() Throw New InvalidOperationException("broken")
                       Ui.Later(400, Sub()
                                         Dim lMessage = Handler.mGetForm(Of T.Message)()
                                         If lMessage.Visible Then lShown = lMessage.pMode
                                         Ui.Find(Of C.Button)(lMessage, "wBtnOk").mClick(False)
                                     End Sub)
                       ' lShown is already set when the assertion runs, so mClick returns only
                       ' after the message has been dismissed.
                       lButton.mClick(False)
                       Assert.Equal(T.Message.EMode.FAILED, lShown)
                       Ui.Close(lHost)
                   End Sub)
        End Sub

        <Fact>
        Public Sub ImageDrawsItsIconButtonItsGradientAndLabelItsAlignedText()
            Ui.Run(Sub()
                       Dim lHost = Ui.NewHost()
                       ' The white background gives a known colour to compare at the centre until
                       ' an icon is set.
                       Dim lImage As New C.Image With {.Bounds = New Drawing.Rectangle(10, 30, 100, 100), .BackColor = Drawing.Color.White}
                       Dim lButton As New C.Button With {.Bounds = New Drawing.Rectangle(120, 30, 100, 100), .pText = "Go"}
                       lHost.Controls.AddRange({lImage, lButton})
                       Ui.Pump(100)
                       Using lPicture As New Drawing.Bitmap(100, 100)
                           lImage.DrawToBitmap(lPicture, New Drawing.Rectangle(0, 0, 100, 100))
                           Assert.Equal(Drawing.Color.White.ToArgb(), lPicture.GetPixel(50, 50).ToArgb())
                           ' Setting an icon paints over the centre pixel.
                           lImage.pImage = BRIGHT_Framework.NImages.Images.EImages.SHIELDOK
                           lImage.DrawToBitmap(lPicture, New Drawing.Rectangle(0, 0, 100, 100))
                           Assert.NotEqual(Drawing.Color.White.ToArgb(), lPicture.GetPixel(50, 50).ToArgb())
                           lButton.DrawToBitmap(lPicture, New Drawing.Rectangle(0, 0, 100, 100))
                           ' The background runs from the light colour at the top to the darker one below.
                           Assert.True(lPicture.GetPixel(50, 5).GetBrightness() > lPicture.GetPixel(50, 60).GetBrightness())
                           ' A label aligned right draws its text in its right half only.
                           Dim lLabel As New C.Label With {.Bounds = New Drawing.Rectangle(10, 140, 100, 40), .BackColor = Drawing.Color.White,
                                                           .pAlignHorizontal = BRIGHT_Framework.NControls.NBase.NEnums.EAlignHorizontal.RIGHT, .pText = "Ok"}
                           lHost.Controls.Add(lLabel)
                           Using lText As New Drawing.Bitmap(100, 40)
                               lLabel.DrawToBitmap(lText, New Drawing.Rectangle(0, 0, 100, 40))
                               ' lDark tells whether any pixel in columns iFrom to iTo - 1, across
                               ' all 40 rows, has a brightness below 0.5.
                               Dim lDark = Function(iFrom As Integer, iTo As Integer) Enumerable.Range(iFrom, iTo - iFrom).Any(Function(x) Enumerable.Range(0, 40).Any(Function(y) lText.GetPixel(x, y).GetBrightness() < 0.5))
                               Assert.False(lDark(0, 50))
                               ' The left half is blank and the right half holds the dark text.
                               Assert.True(lDark(50, 100))
                           End Using
                       End Using
                       Ui.Close(lHost)
                   End Sub)
        End Sub

        <Fact>
        Public Sub FilterTurnsTheWheelMessageIntoAnEventWithTheNotch()
            ' The filter is fed messages directly, without being installed in the application.
            Dim lFilter As New NBasic.NEvent.Filter()
            Dim lDelta As Integer
            AddHandler lFilter.MouseWheel, Sub(iSender, iArgs)
                                               lDelta = iArgs.pDelta
                                               iArgs.pHandled = True
                                           End Sub
            ' The wheel delta sits in the high word of WParam: &H780000 has high word &H78, which
            ' is 120, one notch.
            Dim lMessage = WF.Message.Create(IntPtr.Zero, &H20A, New IntPtr(&H780000), IntPtr.Zero)
            ' PreFilterMessage returns True because the handler set pHandled.
            Assert.True(lFilter.PreFilterMessage(lMessage))
            Assert.Equal(120, lDelta)
            ' Turned towards the user: the high word is negative also in a 64-bit process.
            Assert.True(lFilter.PreFilterMessage(WF.Message.Create(IntPtr.Zero, &H20A, New IntPtr(&HFF880000L), IntPtr.Zero)))
            ' The high word &HFF88, read as a signed 16-bit number, is -120.
            Assert.Equal(-120, lDelta)
        End Sub

        <Fact>
        Public Sub FailedSoundPlaysTwiceWithAPauseWhileOkPlaysOnce()
            ' ALSA's default device, which Mono's SoundPlayer opens for each sound it plays, notes each opening in a file.
            Dim lOpened = IO.Path.GetTempFileName(), lConfig = IO.Path.GetTempFileName()
            ' The null slave plays nothing. The file plugin's command appends one line to lOpened
            ' for each opening and throws the audio away.
            IO.File.WriteAllText(lConfig, "pcm.!default { type file slave.pcm { type null } file ""|echo >> " & lOpened & "; cat > /dev/null"" format raw }")
            ' The earlier value is kept so that Finally restores it, including Nothing when it was
            ' unset.
            Dim lBefore = Environment.GetEnvironmentVariable("ALSA_CONFIG_PATH")
            Environment.SetEnvironmentVariable("ALSA_CONFIG_PATH", lConfig)
            ' lPlays polls up to 50 times at 100 ms for at least iCount lines. It then waits 300
            ' ms more, so extra openings would also show, and returns the count.
            Dim lPlays = Function(iCount As Integer) As Integer
                             For lTry = 1 To 50
                                 If IO.File.ReadAllLines(lOpened).Length >= iCount Then Exit For
                                 Threading.Thread.Sleep(100)
                             Next
                             Threading.Thread.Sleep(300)
                             Return IO.File.ReadAllLines(lOpened).Length
                         End Function
            Try
                ' Call is what lets a method be invoked straight on a New expression.
                Call New BRIGHT_Framework.NDevice.NSounds.Sounds.Player(BRIGHT_Framework.NDevice.NSounds.NEnums.ESound.OK).mPlayProcess()
                Assert.Equal(1, lPlays(1))
                Dim lWatch = Stopwatch.StartNew()
                Call New BRIGHT_Framework.NDevice.NSounds.Sounds.Player(BRIGHT_Framework.NDevice.NSounds.NEnums.ESound.FAILED).mPlayProcess()
                ' Checked right after the call, this means FAILED's mPlayProcess returns only
                ' after at least 750 ms.
                Assert.True(lWatch.ElapsedMilliseconds >= 750)
                ' Two more openings make three lines, since the file still holds the line from OK.
                Assert.Equal(3, lPlays(3))
            Finally
                Environment.SetEnvironmentVariable("ALSA_CONFIG_PATH", lBefore)
            End Try
        End Sub

    End Class
End Namespace
