' Renders a page message box with an icon, a localized title, a description, optional details and
' either an OK button or Yes and No buttons, built on the Group container it inherits. Child
' controls are created once in OnInit. Type, text and button visibility are applied in OnPreRender
' from the fields that mSet, mReset and the properties fill, so changes made while handling
' postback events still reach the output. Clicks on Yes or No are raised again as eYes and eNo,
' carrying a MessageEventArgs with this control and the chosen state. A Style object supplies the
' group look for each message type and the look of each button.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace BRIGHT_Framework.NWeb.NControls.NMessage

    Public Class Message
        Inherits NGroup.Group
#Region " Main "

        ''' <summary>
        ''' Replaced whole through pStyle and read only at prerender, so swapping it at any point
        ''' before then changes both the group and the button looks.
        ''' </summary>
        Private _style As New NModels.Style
        ''' <summary>
        ''' NOTSET means no message: the control gets display:none, its client visibility flag is
        ''' "false", and pIsSet returns False.
        ''' </summary>
        Private _type As NEnums.EMessageType
        Private _description As String
        Private _details As String

        ''' <summary>
        ''' Details show only when this is True and _details is non-empty; it defaults to False, so
        ''' details stay hidden unless a caller enables them.
        ''' </summary>
        Private _enableDetailsYN As Boolean

#End Region ' Main
#Region " Holder "

        ''' <summary>
        ''' Wraps the icon, title, description and details; the navigation panel is added to the
        ''' control after it, so the buttons render below the content.
        ''' </summary>
        Private _pnlHolder As New Panel

#End Region ' Holder
#Region " Icon "

        Private _imgIcon As New Image

#End Region ' Icon
#Region " Content "

        Private _lblTitle As New Label
        Private _lblDescription As New Label
        Private _lblDetails As New Label

#End Region ' Content
#Region " Navigation "

        Private _pnlNavigation As New Panel
        Private _tblNavigation As New Table
        Private _ttrNavigation As New TableRow
        Private _ttdNavigationOk As New TableCell
        ''' <summary>
        ''' The OK button has no server click handler; its client script cancels the event, so it
        ''' acts only in the browser.
        ''' </summary>
        Private _btnNavigationOk As New NNavigation.NButton.Button
        Private _ttdNavigationYes As New TableCell
        Private WithEvents _btnNavigationYes As New NNavigation.NButton.Button
        Private _ttdNavigationNo As New TableCell
        Private WithEvents _btnNavigationNo As New NNavigation.NButton.Button

        ''' <summary>
        ''' Declared with EventArgs but raised with a MessageEventArgs, so handlers can cast
        ''' iEventArgs to read pState.
        ''' </summary>
        Public Event eYes(iSender As Object, iEventArgs As EventArgs)
        Public Event eNo(ByVal iSender As Object, iEventArgs As EventArgs)

#End Region ' Navigation

#Region " Render "

        ''' <summary>
        ''' Children are created here, before view state and postback events are processed, so the
        ''' Yes and No buttons exist in time for their Click events to fire; the holder is added
        ''' before its contents, and the navigation last.
        ''' </summary>
        Protected Overrides Sub OnInit(e As EventArgs)
            mInitMain()
            mInitHolder()
            mInitIcon()
            mInitTitle()
            mInitDescription()
            mInitDetails()
            mInitNavigation()
            MyBase.OnInit(e)
        End Sub

        ''' <summary>
        ''' Runs after postback event handlers, so a message set inside an eYes or eNo handler, or
        ''' any other click handler, is rendered on the same request.
        ''' </summary>
        Protected Overrides Sub OnPreRender(e As EventArgs)
            mUpdateAttributes()
            mUpdateMain()
            mUpdateType()
            mUpdateContent()
            mUpdateNavigation()
            MyBase.OnPreRender(e)
        End Sub

#End Region ' Render

#Region " Methods "

        ''' <summary>
        ''' Reports this message as the sender instead of the button, with state YES; hOnNo does the
        ''' same with NO.
        ''' </summary>
        Protected Sub hOnYes(ByVal iSender As Object, iEventArgs As EventArgs) Handles _btnNavigationYes.Click
            RaiseEvent eYes(Me, New NModels.MessageEventArgs(Me, NEnums.EMessageState.YES))
        End Sub

        Protected Sub hOnNo(ByVal iSender As Object, iEventArgs As EventArgs) Handles _btnNavigationNo.Click
            RaiseEvent eNo(Me, New NModels.MessageEventArgs(Me, NEnums.EMessageState.NO))
        End Sub

        ''' <summary>
        ''' Sets the whole message at once; leaving out iDetails clears any earlier details.
        ''' </summary>
        Public Sub mSet(ByVal iType As NEnums.EMessageType, ByVal iDescription As String, Optional ByVal iDetails As String = Nothing)
            _type = iType
            _description = iDescription
            _details = iDetails
            mRefresh(True)
        End Sub

        ''' <summary>
        ''' Copies only the type, description and details of the other message; its style and
        ''' details switch stay as they are here.
        ''' </summary>
        Public Sub mSet(ByVal iMessage As Message)
            _type = iMessage._type
            _description = iMessage._description
            _details = iMessage._details
            mRefresh(True)
        End Sub

        ''' <summary>
        ''' Returns the control to NOTSET, so the next prerender hides it.
        ''' </summary>
        Public Sub mReset()
            _type = NEnums.EMessageType.NOTSET
            _description = Nothing
            _details = Nothing
            mRefresh(True)
        End Sub

        Private Sub mInitMain()
            pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.Message.css", False)
            pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.Message.js", False)
            pIsFullWidthYN = True
            Me.Style.Add("margin", "5px")
        End Sub

        Private Sub mInitHolder()
            _pnlHolder.CssClass = "sMessage"
            Me.Controls.Add(_pnlHolder)
        End Sub

        Private Sub mInitIcon()
            _imgIcon.CssClass = "sMessageIcon"
            _pnlHolder.Controls.Add(_imgIcon)
        End Sub

        Private Sub mInitTitle()
            _lblTitle.CssClass = "sMessageTitle"
            _pnlHolder.Controls.Add(_lblTitle)
        End Sub

        Private Sub mInitDescription()
            _lblDescription.CssClass = "sMessageDescription"
            _pnlHolder.Controls.Add(_lblDescription)
        End Sub

        Private Sub mInitDetails()
            _lblDetails.CssClass = "sMessageDetails"
            _pnlHolder.Controls.Add(_lblDetails)
        End Sub

        ''' <summary>
        ''' All three button cells start hidden and mUpdateType picks which ones show; OK fills the
        ''' row, while Yes and No take half each.
        ''' </summary>
        Private Sub mInitNavigation()
            Me.Controls.Add(_pnlNavigation)
            _tblNavigation.Width = Unit.Percentage(100)
            _pnlNavigation.Controls.Add(_tblNavigation)
            _tblNavigation.Rows.Add(_ttrNavigation)
            _ttdNavigationOk.Visible = False
            _ttdNavigationOk.Width = Unit.Percentage(100)
            _ttrNavigation.Cells.Add(_ttdNavigationOk)
            _btnNavigationOk.Width = Unit.Percentage(100)
            _btnNavigationOk.Height = 30
            _btnNavigationOk.pScriptCustom = "return BSEvent.mCancel(event);"
            _btnNavigationOk.Text = ValteVio.Language.GENERAL_OK
            _ttdNavigationOk.Controls.Add(_btnNavigationOk)
            _ttdNavigationYes.Visible = False
            _ttdNavigationYes.Width = Unit.Percentage(50)
            _ttrNavigation.Cells.Add(_ttdNavigationYes)
            _btnNavigationYes.Width = Unit.Percentage(100)
            _btnNavigationYes.Height = 30
            _btnNavigationYes.Text = ValteVio.Language.GENERAL_YES
            _ttdNavigationYes.Controls.Add(_btnNavigationYes)
            _ttdNavigationNo.Visible = False
            _ttdNavigationNo.Width = Unit.Percentage(50)
            _ttrNavigation.Cells.Add(_ttdNavigationNo)
            _btnNavigationNo.Width = Unit.Percentage(100)
            _btnNavigationNo.Height = 30
            _btnNavigationNo.Text = ValteVio.Language.GENERAL_NO
            _ttdNavigationNo.Controls.Add(_btnNavigationNo)
        End Sub

        Private Sub mUpdateAttributes()
            ' Keeps a bs-class that the page set itself and falls back to "Message" only when none
            ' is present.
            If Me.Attributes("bs-class") Is Nothing Then
                Me.Attributes.Add("bs-class", "Message")
            End If
            ' Client-side counterpart of the hidden style: "false" for NOTSET, "true" for any
            ' other type.
            Me.Attributes.Add("bs-settings-visible", If(_type = NEnums.EMessageType.NOTSET, "false", "true"))
            ' Each button carries this message's content id and a fixed role id, which ties it to
            ' its own message on the client.
            _btnNavigationOk.Attributes.Add("bs-master", pContentId)
            _btnNavigationOk.Attributes.Add("bs-id", "button-ok")
            _btnNavigationYes.Attributes.Add("bs-master", pContentId)
            _btnNavigationYes.Attributes.Add("bs-id", "button-yes")
            _btnNavigationNo.Attributes.Add("bs-master", pContentId)
            _btnNavigationNo.Attributes.Add("bs-id", "button-no")
        End Sub

        Private Sub mUpdateMain()
            ' This step only ever hides the control; a set type adds no display rule here.
            If _type = NEnums.EMessageType.NOTSET Then
                Me.Style.Add("display", "none")
            End If
            ' Applied on every prerender, so any mode or width the page set earlier is
            ' overwritten.
            pMode = NGroup.NEnums.EMode.GROUP
            Me.Width = Unit.Percentage(100)
        End Sub

        Private Sub mUpdateType()
            ' A confirmation always turns on popup mode and shows Yes and No instead of OK. The
            ' other types hide Yes and No and show OK only when the message is already a popup.
            ' NOTSET has no case, so style, icon and buttons keep their earlier values.
            Select Case _type
                Case NEnums.EMessageType.CONFIRM
                    MyBase.pStyle = _style.pGroupConfirm
                    pIsPopupYN = True
                    _imgIcon.ImageUrl = NGeneral.Image.mGetHtmlUrl(Page, "BRIGHT_Framework.MessageConfirm.png")
                    _ttdNavigationYes.Visible = True
                    _ttdNavigationNo.Visible = True
                    _ttdNavigationOk.Visible = False
                Case NEnums.EMessageType.FAILED
                    MyBase.pStyle = _style.pGroupFailed
                    _imgIcon.ImageUrl = NGeneral.Image.mGetHtmlUrl(Page, "BRIGHT_Framework.MessageFailed.png")
                    ' Example: an INFORMATION message that a page has made a popup shows OK, while
                    ' the same message shown inline shows no buttons.
                    _ttdNavigationOk.Visible = pIsPopupYN
                    _ttdNavigationYes.Visible = False : _ttdNavigationNo.Visible = False
                Case NEnums.EMessageType.INFORMATION
                    MyBase.pStyle = _style.pGroupInformation
                    _imgIcon.ImageUrl = NGeneral.Image.mGetHtmlUrl(Page, "BRIGHT_Framework.MessageInformation.png")
                    _ttdNavigationOk.Visible = pIsPopupYN
                    _ttdNavigationYes.Visible = False : _ttdNavigationNo.Visible = False
                Case NEnums.EMessageType.WARNING
                    MyBase.pStyle = _style.pGroupWarning
                    _imgIcon.ImageUrl = NGeneral.Image.mGetHtmlUrl(Page, "BRIGHT_Framework.MessageWarning.png")
                    _ttdNavigationOk.Visible = pIsPopupYN
                    _ttdNavigationYes.Visible = False : _ttdNavigationNo.Visible = False
            End Select
        End Sub

        Private Sub mUpdateContent()
            ' NOTSET has no case here, so the title keeps its last text.
            Select Case _type
                Case NEnums.EMessageType.CONFIRM
                    _lblTitle.Text = ValteVio.Language.GENERAL_CONFIRMATION
                Case NEnums.EMessageType.FAILED
                    _lblTitle.Text = ValteVio.Language.GENERAL_FAILED
                Case NEnums.EMessageType.INFORMATION
                    _lblTitle.Text = ValteVio.Language.GENERAL_INFORMATION
                Case NEnums.EMessageType.WARNING
                    _lblTitle.Text = ValteVio.Language.GENERAL_WARNING
            End Select
            ' Label text is written out without encoding, so each CR+LF becomes a line break:
            ' "Saved" CR LF "Done" shows as two lines. A lone LF is left unchanged.
            _lblDescription.Text = If(_description IsNot Nothing, _description.Replace(vbNewLine, "<br />"), Nothing)
            ' Example: enabled with details "" stays hidden, enabled with "x" shows, and disabled
            ' always stays hidden.
            _lblDetails.Visible = If(_enableDetailsYN AndAlso Not String.IsNullOrEmpty(_details), True, False)
            _lblDetails.Text = If(_details IsNot Nothing, _details.Replace(vbNewLine, "<br />"), Nothing)
        End Sub

        Private Sub mUpdateNavigation()
            ' Reapplied on every prerender, so a Style swapped in through pStyle reaches the
            ' buttons.
            _btnNavigationOk.pStyle = _style.pButtonOk
            _btnNavigationYes.pStyle = _style.pButtonYes
            _btnNavigationNo.pStyle = _style.pButtonNo
        End Sub

#End Region ' Methods

#Region " Property "

        ''' <summary>
        ''' Holds the message and button styles; the Group's own pStyle is reached through MyBase in
        ''' mUpdateType.
        ''' </summary>
        Public Property pStyle As NModels.Style
            Get
                Return _style
            End Get
            Set(value As NModels.Style)
                _style = value
            End Set
        End Property

        Public Overridable Property pEnableDetailsYN As Boolean
            Get
                Return _enableDetailsYN
            End Get
            Set(value As Boolean)
                _enableDetailsYN = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike mSet, setting the type alone does not call mRefresh; the new type still takes
        ''' effect at the next prerender.
        ''' </summary>
        Public Property pType As NEnums.EMessageType
            Get
                Return _type
            End Get
            Set(ByVal iType As NEnums.EMessageType)
                _type = iType
            End Set
        End Property

        Public Property pDescription As String
            Get
                Return _description
            End Get
            Set(ByVal iDescription As String)
                _description = iDescription
            End Set
        End Property

        ''' <summary>
        ''' True for any type other than NOTSET, for example after mSet; mReset makes it False.
        ''' </summary>
        Public ReadOnly Property pIsSet As Boolean
            Get
                Return (_type <> NEnums.EMessageType.NOTSET)
            End Get
        End Property

#End Region ' Property

    End Class

End Namespace
