' Renders a container panel with an optional title bar, an expand/collapse state icon and a hidden
' field carrying the expanded state, styled by mode and optionally shown as a fixed-position
' popup. OnInit inserts the hidden field, title and icon as the first three children and registers
' the control for post data, so LoadPostData reads the posted expanded state back on each
' postback. OnPreRender then runs the update steps in a fixed order (attributes, popup, main
' styling, title, alignment), each building on the classes and styles the previous one left. The
' class and width so produced are applied only during Render, while the declared values go back
' for view state.
Imports System.ComponentModel
Imports System.Web.UI

Namespace BRIGHT_Framework.NWeb.NControls.NGroup
    <DesignerCategory("")>
    <ParseChildren(False)>
    <Bindable(False)>
    <PersistChildren(True)>
    Public Class Group
        Inherits BRIGHT_Framework.NWeb.NBasic.Panel
        Implements System.Web.UI.INamingContainer
        Implements System.Web.UI.IPostBackDataHandler
        Implements System.Web.UI.IPostBackEventHandler

#Region "Variables"

        ''' <summary>
        ''' The mode picks the CSS class set and the title class; NONE skips popup positioning,
        ''' colours, borders and the full-screen classes.
        ''' </summary>
        Private _mode As NEnums.EMode
        Private _titleCustom As String
        ''' <summary>
        ''' Border, colour and shadow settings read during PreRender; replaced as a whole through
        ''' pStyle, as Loader does before the base PreRender runs.
        ''' </summary>
        Private _style As New NModels.Style
        Private _isPopupYN As Boolean = False
        Private _isFullScreenYN As Boolean
        ''' <summary>
        ''' Starts expanded; a posted hidden-field value overrides it in mLoadValue, and mUpdateMain
        ''' writes it back as "1" or "0".
        ''' </summary>
        Private _isExpandedYN As Boolean = True
        ''' <summary>
        ''' Set True by mUpdateMain when the declared width is exactly 100%; while True, the
        ''' inline-block display is not added.
        ''' </summary>
        Private _isFullWidthYN As Boolean = False
        ''' <summary>
        ''' When False, the hidden state field is not rendered and the state icon gets display:none.
        ''' </summary>
        Private _enableExpandYN As Boolean = False
        Private _widthMin As System.Web.UI.WebControls.Unit
        Private _widthMax As System.Web.UI.WebControls.Unit
        Private _marginTop As Integer
        Private _marginBottom As Integer
        Private _printHide As Boolean
        ''' <summary>
        ''' Hold the class and width built in OnPreRender from the moment the declared values are
        ''' restored until Render; Nothing until PreRender has run.
        ''' </summary>
        Private _cssClassRendered As String
        Private _widthRendered As System.Web.UI.WebControls.Unit

        ''' <summary>
        ''' Carries the expanded state to and from the client as "1" or "0".
        ''' </summary>
        Private WithEvents _hdfExpandedYN As New System.Web.UI.HtmlControls.HtmlInputHidden

        Private WithEvents _pnlTitle As New System.Web.UI.WebControls.Panel
        Private WithEvents _imgState As New System.Web.UI.WebControls.Image

#End Region

#Region "Initializers & Renderers"

        ''' <summary>
        ''' A subclass such as Loader runs its own init before calling this, so children it adds end
        ''' up after the three header controls inserted here.
        ''' </summary>
        Protected Overrides Sub OnInit(e As System.EventArgs)
            mInitRoot()
            mInitHeader()

            MyBase.OnInit(e)
        End Sub

        Protected Overrides Sub OnPreRender(e As EventArgs)
            ' Declared values are taken before the update steps change them: mUpdateMain prepends
            ' classes and may clear a 100% width.
            Dim lCssClassDeclared As String = CssClass
            Dim lWidthDeclared As System.Web.UI.WebControls.Unit = Me.Width
            ' Order matters: mUpdateMain builds on CssClass as mUpdatePopup leaves it, and
            ' mUpdateAlign runs last so its display:block replaces the inline-block display set by
            ' mUpdateMain.
            mUpdateAttributes()
            mUpdatePopup()
            mUpdateMain()
            mUpdateTitle()
            mUpdateAlign()

            ' With expanding disabled the hidden field is not rendered, so no state is posted back
            ' and mLoadValue keeps the current value.
            If _enableExpandYN = False Then
                _hdfExpandedYN.Visible = False
            End If

            MyBase.OnPreRender(e)

            ' A popup is wrapped in an outer div plus a background div through pContentBefore and
            ' pContentAfter; the outer div starts with display:none unless this is a Loader, so a
            ' plain Group popup renders hidden and a Loader renders visible.
            If _isPopupYN = True Then
                Dim lContentBefore As String = ""
                lContentBefore &= "<div class=""sGroupPopup"" " & If(TypeOf Me Is NLoader.Loader = False, "style=""display: none;""", "") & ">"
                lContentBefore &= "<div class=""sGroupBackground""></div>"

                pContentBefore = lContentBefore

                Dim lContentAfter As String = ""
                lContentAfter &= "</div>"

                pContentAfter = lContentAfter
            End If

            ' The css class and width worked out above are for this render only: view state keeps
            ' the values they had before, and Render puts the worked-out ones back.
            _cssClassRendered = CssClass : _widthRendered = Me.Width
            CssClass = lCssClassDeclared : Me.Width = lWidthDeclared
        End Sub

        Protected Overrides Sub Render(writer As System.Web.UI.HtmlTextWriter)
            ' The enable-expand check is repeated here so a value changed after PreRender still
            ' hides the field.
            If _hdfExpandedYN IsNot Nothing Then
                If _enableExpandYN = False Then
                    _hdfExpandedYN.Visible = False
                End If
            End If

            ' When PreRender has not run, the field is Nothing and the declared class and width
            ' render unchanged.
            If _cssClassRendered IsNot Nothing Then CssClass = _cssClassRendered : Me.Width = _widthRendered
            MyBase.Render(writer)
        End Sub

#End Region

#Region "Triggers"

        ''' <summary>
        ''' Called on each postback because mInitRoot uses RegisterRequiresPostBack; the state is
        ''' read from Request.Form under the hidden field's own UniqueID, not from the passed key or
        ''' collection. Returning True makes the page call RaisePostDataChangedEvent, which does
        ''' nothing.
        ''' </summary>
        Public Overridable Function LoadPostData(iPostDatKey As String, iPostCollection As System.Collections.Specialized.NameValueCollection) As Boolean Implements System.Web.UI.IPostBackDataHandler.LoadPostData
            LoadPostData = True

            mLoadValue()
        End Function

        Public Overridable Sub RaisePostDataChangedEvent() Implements System.Web.UI.IPostBackDataHandler.RaisePostDataChangedEvent

        End Sub

        Public Sub RaisePostBackEvent(eventArgument As String) Implements System.Web.UI.IPostBackEventHandler.RaisePostBackEvent

        End Sub

        ''' <summary>
        ''' Overridable method called by javascript to show data mapper
        ''' This function can be overrided in child class so that children can fill custom actions before show it
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Function mGetJavascriptShow() As String
            ' Builds a client call that looks up this control's script object by pContentId and
            ' shows it; Loader overrides it to call one fixed global object.
            Return "BSGlobal.mGetObjectById('" & pContentId & "').mShow();"
        End Function

        ''' <summary>
        ''' called by javascript to hide data mapper
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Function mGetJavascriptHide() As String
            ' Same lookup as mGetJavascriptShow, calling mHide instead.
            Return "BSGlobal.mGetObjectById('" & pContentId & "').mHide();"
        End Function

#End Region

#Region "Functions"

#Region "Init"

        Private Sub mInitRoot()
            pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.Group.css", False)

            pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.Group.js", False)
            ' RegisterRequiresPostBack makes the page call LoadPostData on every postback, which
            ' is the path by which the expanded state is read.
            Me.Page.RegisterRequiresPostBack(Me)
        End Sub

        Private Sub mInitHeader()
            ' The field ID is the group ID plus "Expanded", e.g. "grpMain" gives
            ' "grpMainExpanded"; as the group is a naming container, the UniqueID that mLoadValue
            ' looks up also carries the group's prefix.
            _hdfExpandedYN.ID = Me.ID & "Expanded"
            ' AddAt with 0, 1 and 2 puts the hidden field, title and icon ahead of any children
            ' already present, such as parsed markup or Loader's slider.
            Me.Controls.AddAt(0, _hdfExpandedYN)

            _pnlTitle.CssClass = "sGroupTitle"
            Me.Controls.AddAt(1, _pnlTitle)

            _imgState.CssClass = "sGroupState"
            Me.Controls.AddAt(2, _imgState)
        End Sub

#End Region

#Region "Load"

        Private Sub mLoadValue()
            ' The posted form key is the field's UniqueID. The state is read only when that key
            ' was posted; otherwise the current value, default True, is kept.
            Dim lPostDataFieldExpandedYN = _hdfExpandedYN.UniqueID
            If Me.Page.Request.Form.AllKeys.Contains(lPostDataFieldExpandedYN) = True Then
                ' Only "1" means expanded; any other posted value, including an empty one,
                ' collapses the group.
                _isExpandedYN = If(_hdfExpandedYN.Value = "1", 1, 0)
            End If
        End Sub

#End Region

#Region "Update"

        Private Sub mUpdateAttributes()
            ' bs-class is set only when absent, so a subclass that sets it first, as Loader does,
            ' keeps its own value.
            If Attributes("bs-class") Is Nothing Then
                Attributes.Add("bs-class", "Group")
            End If
            ' Flags are written as "true" or "false" strings; the two icon URLs supply the images
            ' for the expanded and collapsed states.
            Attributes.Add("bs-settings-ispopup", If(_isPopupYN = True, "true", "false"))
            Attributes.Add("bs-settings-isloader", If(TypeOf Me Is NLoader.Loader = True, "true", "false"))
            Attributes.Add("bs-settings-isfullscreen", If(_isFullScreenYN = True, "true", "false"))
            Attributes.Add("bs-settings-enable-expand", If(_enableExpandYN = True, "true", "false"))
            Attributes.Add("bs-settings-icon-expanded", NGeneral.Image.mGetHtmlUrl(Page, "BRIGHT_Framework.NavigationStateCollapse.png"))
            Attributes.Add("bs-settings-icon-collapsed", NGeneral.Image.mGetHtmlUrl(Page, "BRIGHT_Framework.NavigationStateExpand.png"))
            Attributes.Add("bs-settings-border-radisu", _style.pBorderRadius)

            ' Each child is tagged with this control's pContentId as bs-master and a role name as
            ' bs-id, tying it to its owner in the markup.
            _hdfExpandedYN.Attributes.Add("bs-master", pContentId)
            _hdfExpandedYN.Attributes.Add("bs-id", "expanded")
            _pnlTitle.Attributes.Add("bs-master", pContentId)
            _pnlTitle.Attributes.Add("bs-id", "title")
            _imgState.Attributes.Add("bs-master", pContentId)
            _imgState.Attributes.Add("bs-id", "state")
        End Sub

        Private Sub mUpdatePopup()
            If _mode = NEnums.EMode.NONE Then
                Return
            End If

            Me.CssClass = Me.CssClass
            ' Popups get position:fixed here; the full-screen classes are added later in
            ' mUpdateMain.
            If _isPopupYN = True Then
                Me.Style.Add("position", "fixed")
            End If
        End Sub

        Private Sub mUpdateMain()
            ' The state is written into the hidden field on each render, so it round-trips to the
            ' next postback.
            _hdfExpandedYN.Value = If(_isExpandedYN = True, "1", "0")

            ' Mode classes are prepended to the declared class, e.g. GROUP with CssClass "wide"
            ' gives "sGroup sGroupGroup wide"; any other mode, including NONE, gives "sGroup
            ' wide".
            Select Case _mode
                Case NEnums.EMode.BLOCK
                    CssClass = "sGroup sGroupBlock " & CssClass
                Case NEnums.EMode.GROUP
                    CssClass = "sGroup sGroupGroup " & CssClass
                Case NEnums.EMode.FORM
                    CssClass = "sGroup sGroupForm " & CssClass
                Case Else
                    CssClass = "sGroup " & CssClass
            End Select

            ' Popup plus full screen adds one of two classes chosen by pIsMobileDevice, e.g. on a
            ' desktop in FORM mode "sGroup sGroupForm wide sGroupForegroundFullscreen".
            If _mode <> NEnums.EMode.NONE AndAlso _isPopupYN = True AndAlso _isFullScreenYN = True AndAlso pPage.pIsMobileDevice = False Then
                CssClass &= " sGroupForegroundFullscreen"
            End If
            If _mode <> NEnums.EMode.NONE AndAlso _isPopupYN = True AndAlso _isFullScreenYN = True AndAlso pPage.pIsMobileDevice = True Then
                CssClass &= " sGroupForegroundFullscreenMobile"
            End If

            ' Only a width of exactly 100% is cleared and recorded as full width; 99% or 100px
            ' stay as set.
            If Not Me.Width.IsEmpty AndAlso Me.Width.Type = System.Web.UI.WebControls.UnitType.Percentage AndAlso Me.Width.Value = 100 Then
                Me.Width = Nothing

                _isFullWidthYN = True
            End If
            ' Min and max widths are rounded and always written in px whatever their unit type,
            ' e.g. 199.6 becomes 200px.
            If Not _widthMin.IsEmpty Then
                Me.Style.Add("min-width", Decimal.Round(_widthMin.Value) & "px")
            End If
            If Not _widthMax.IsEmpty Then
                Me.Style.Add("max-width", Decimal.Round(_widthMax.Value) & "px")
            End If
            ' A group that is not full width renders inline-block unless a display is already set,
            ' e.g. from the markup.
            If _isFullWidthYN = False AndAlso Me.Style("display") Is Nothing Then
                Me.Style.Add("display", "inline-block")
            End If
            If _enableExpandYN = False Then
                _imgState.Style.Add("display", "none")
            End If

            ' Colour strings go through ColorTranslator.FromHtml, so they need a form it accepts,
            ' such as "#RRGGBB" or a colour name.
            If _mode <> NEnums.EMode.NONE AndAlso _style.pBackgroundColor IsNot Nothing Then
                Me.BackColor = System.Drawing.ColorTranslator.FromHtml(_style.pBackgroundColor)
            End If
            ' Borders apply only when pBorderEnabled is set and the mode is neither NONE nor FORM;
            ' the shadow below sits inside this branch, so it follows the same rule.
            If pStyle.pBorderEnabled = True AndAlso _mode <> NEnums.EMode.NONE AndAlso _mode <> NEnums.EMode.FORM Then
                Me.BorderWidth = 1
                If _style.pBorderColor IsNot Nothing Then
                    Me.BorderColor = System.Drawing.ColorTranslator.FromHtml(_style.pBorderColor)
                    ' The title bar takes the border colour as its background.
                    _pnlTitle.BackColor = System.Drawing.ColorTranslator.FromHtml(_style.pBorderColor)
                End If

                ' A radius of 0 or less writes no radius. ALL rounds every outer corner and the
                ' title's top two; otherwise each flag is tested alone, e.g. TOPLEFT Or
                ' BOTTOMRIGHT (18) rounds those two, and only the top flags reach the title. ALL
                ' Or TOPLEFT (3) does not equal ALL, so it takes the per-flag path.
                If _style.pBorderRadius > 0 Then
                    If (pStyle.pBorderCorners = NModels.Style.ECorner.ALL) Then
                        Me.Style.Add("-webkit-border-radius", _style.pBorderRadius & "px")
                        Me.Style.Add("-moz-border-radius", _style.pBorderRadius & "px")
                        Me.Style.Add("border-radius", _style.pBorderRadius & "px")

                        _pnlTitle.Style.Add("-webkit-border-top-left-radius", _style.pBorderRadius & "px")
                        _pnlTitle.Style.Add("-webkit-border-top-right-radius", _style.pBorderRadius & "px")
                        _pnlTitle.Style.Add("-moz-border-top-left-radius", _style.pBorderRadius & "px")
                        _pnlTitle.Style.Add("-moz-border-top-right-radius", _style.pBorderRadius & "px")
                        _pnlTitle.Style.Add("border-top-left-radius", _style.pBorderRadius & "px")
                        _pnlTitle.Style.Add("border-top-right-radius", _style.pBorderRadius & "px")
                    End If
                    If (pStyle.pBorderCorners <> NModels.Style.ECorner.ALL) Then
                        If ((pStyle.pBorderCorners And NModels.Style.ECorner.TOPLEFT) = NModels.Style.ECorner.TOPLEFT) Then
                            Me.Style.Add("-webkit-border-top-left-radius", _style.pBorderRadius & "px")
                            Me.Style.Add("-moz-border-radius-topleft", _style.pBorderRadius & "px")
                            Me.Style.Add("border-top-left-radius", _style.pBorderRadius & "px")

                            _pnlTitle.Style.Add("-webkit-border-top-left-radius", _style.pBorderRadius & "px")
                            _pnlTitle.Style.Add("-moz-border-top-left-radius", _style.pBorderRadius & "px")
                            _pnlTitle.Style.Add("border-top-left-radius", _style.pBorderRadius & "px")
                        End If
                        If ((pStyle.pBorderCorners And NModels.Style.ECorner.TOPRIGHT) = NModels.Style.ECorner.TOPRIGHT) Then
                            Me.Style.Add("-webkit-border-top-right-radius", _style.pBorderRadius & "px")
                            Me.Style.Add("-moz-border-radius-topright", _style.pBorderRadius & "px")
                            Me.Style.Add("border-top-right-radius", _style.pBorderRadius & "px")

                            _pnlTitle.Style.Add("-webkit-border-top-right-radius", _style.pBorderRadius & "px")
                            _pnlTitle.Style.Add("-moz-border-top-right-radius", _style.pBorderRadius & "px")
                            _pnlTitle.Style.Add("border-top-right-radius", _style.pBorderRadius & "px")
                        End If
                        If ((pStyle.pBorderCorners And NModels.Style.ECorner.BOTTOMLEFT) = NModels.Style.ECorner.BOTTOMLEFT) Then
                            Me.Style.Add("-webkit-border-bottom-left-radius", _style.pBorderRadius & "px")
                            Me.Style.Add("-moz-border-radius-bottomleft", _style.pBorderRadius & "px")
                            Me.Style.Add("border-bottom-left-radius", _style.pBorderRadius & "px")
                        End If
                        If ((pStyle.pBorderCorners And NModels.Style.ECorner.BOTTOMRIGHT) = NModels.Style.ECorner.BOTTOMRIGHT) Then
                            Me.Style.Add("-webkit-border-bottom-right-radius", _style.pBorderRadius & "px")
                            Me.Style.Add("-moz-border-radius-bottomright", _style.pBorderRadius & "px")
                            Me.Style.Add("border-bottom-right-radius", _style.pBorderRadius & "px")
                        End If
                    End If
                End If

                ' The shadow defaults to on in Style but is written only when the border branch
                ' above is taken.
                If _style.pBorderShadow = True Then
                    Me.Style.Add("-webkit-box-shadow", "1px 1px 1px 0px rgba(0, 0, 0, 0.5)")
                    Me.Style.Add("-moz-box-shadow", "1px 1px 1px 0px rgba(0, 0, 0, 0.5)")
                    Me.Style.Add("box-shadow", "1px 1px 1px 0px rgba(0, 0, 0, 0.5)")
                End If
            End If

            ' Title and content font colours apply in any mode but NONE.
            If _mode <> NEnums.EMode.NONE AndAlso _style.pFontColorTitle IsNot Nothing Then
                _pnlTitle.ForeColor = System.Drawing.ColorTranslator.FromHtml(_style.pFontColorTitle)
            End If
            If _mode <> NEnums.EMode.NONE AndAlso _style.pFontColorContent IsNot Nothing Then
                Me.ForeColor = System.Drawing.ColorTranslator.FromHtml(_style.pFontColorContent)
            End If

            ' sGroupPrintHide is appended after all other classes, in any mode.
            If _printHide = True Then
                CssClass &= " sGroupPrintHide"
            End If

            ' Margins are written only when positive; zero or negative values leave them unset.
            If _marginTop > 0 Then
                Style.Add("margin-top", _marginTop & "px")
            End If
            If _marginBottom > 0 Then
                Style.Add("margin-bottom", _marginBottom & "px")
            End If
        End Sub

        Private Sub mUpdateTitle()
            ' The title bar shows only when pTitleCustom is not Nothing; an empty string still
            ' shows an empty bar.
            Dim lTitle As String = _titleCustom
            _pnlTitle.Visible = (lTitle IsNot Nothing)
            ' Title classes follow the same mode mapping as the main classes in mUpdateMain.
            Select Case _mode
                Case NEnums.EMode.BLOCK
                    _pnlTitle.CssClass = "sGroupTitle sGroupBlockTitle"
                Case NEnums.EMode.GROUP
                    _pnlTitle.CssClass = "sGroupTitle sGroupGroupTitle"
                Case NEnums.EMode.FORM
                    _pnlTitle.CssClass = "sGroupTitle sGroupFormTitle"
                Case Else
                    _pnlTitle.CssClass = "sGroupTitle"
            End Select

            ' Clearing first keeps a single literal in the title even if this method runs more
            ' than once.
            _pnlTitle.Controls.Clear()
            _pnlTitle.Controls.Add(New System.Web.UI.WebControls.Literal() With {.Text = lTitle})

            ' The title's bottom border colour is set in any mode, including NONE.
            If _style.pBorderColor IsNot Nothing Then
                _pnlTitle.Style.Add("border-bottom-color", _style.pBorderColor)
            End If
            ' The top padding is one pixel more than the title height (24 or 40 by device), e.g.
            ' 25px on a desktop, leaving room for the title above the content; the icon is sized
            ' 16 or 26 px to match.
            If _pnlTitle.Visible = True Then
                Style.Add("padding-top", If(pPage.pIsMobileDevice = True, "41px", "25px"))

                _pnlTitle.Height = If(pPage.pIsMobileDevice = True, System.Web.UI.WebControls.Unit.Pixel(40), System.Web.UI.WebControls.Unit.Pixel(24))
                _pnlTitle.Style.Add("line-height", If(pPage.pIsMobileDevice = True, "40px", "24px"))
                _imgState.Height = If(pPage.pIsMobileDevice = True, System.Web.UI.WebControls.Unit.Pixel(26), System.Web.UI.WebControls.Unit.Pixel(16))
                _imgState.Width = If(pPage.pIsMobileDevice = True, System.Web.UI.WebControls.Unit.Pixel(26), System.Web.UI.WebControls.Unit.Pixel(16))
            End If
            ' Shifts the title 1px on three sides, the border width mUpdateMain sets; unlike that
            ' border, this also applies in FORM mode.
            If pStyle.pBorderEnabled = True AndAlso _mode <> NEnums.EMode.NONE Then
                _pnlTitle.Style.Add("left", "-1px")
                _pnlTitle.Style.Add("top", "-1px")
                _pnlTitle.Style.Add("right", "-1px")
            End If
        End Sub

        Private Sub mUpdateAlign()
            ' Any set alignment forces display:block unless display is none, replacing
            ' mUpdateMain's inline-block so the auto margins below take effect; e.g. Center sets
            ' both side margins to auto.
            If Me.HorizontalAlign <> System.Web.UI.WebControls.HorizontalAlign.NotSet Then
                If Me.Style("display") Is Nothing OrElse Me.Style("display") <> "none" Then
                    Me.Style.Add("display", "block")
                End If

                Select Case Me.HorizontalAlign
                    Case System.Web.UI.WebControls.HorizontalAlign.Center
                        Me.Style.Add("margin-right", "auto")
                        Me.Style.Add("margin-left", "auto")
                    Case System.Web.UI.WebControls.HorizontalAlign.Right
                        Me.Style.Add("margin-right", "0")
                        Me.Style.Add("margin-left", "auto")
                    Case System.Web.UI.WebControls.HorizontalAlign.Left
                        Me.Style.Add("margin-right", "auto")
                        Me.Style.Add("margin-left", "0")
                End Select
            End If
        End Sub

#End Region

#End Region

#Region "Properties"

        ''' <summary>
        ''' Get or set the mode which controls the behavious of the object
        ''' </summary>
        ''' <remarks></remarks>
        Public Property pMode As NEnums.EMode
            Get
                Return _mode
            End Get
            Set(ByVal value As NEnums.EMode)
                _mode = value
            End Set
        End Property
        ''' <summary>
        ''' Get or set the custom title
        ''' </summary>
        ''' <remarks></remarks>
        Public Property pTitleCustom As String
            Get
                Return _titleCustom
            End Get
            Set(ByVal value As String)
                _titleCustom = value
            End Set
        End Property
        ''' <summary>
        ''' Get or set style including the colors of background, font, border
        ''' </summary>
        ''' <remarks></remarks>
        Public Property pStyle As NModels.Style
            Get
                Return _style
            End Get
            Set(ByVal value As NModels.Style)
                _style = value
            End Set
        End Property

        ''' <summary>
        ''' Get or set if the object should be rendered with floating (show and hide using css)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property pIsPopupYN As Boolean
            Get
                Return _isPopupYN
            End Get
            Set(ByVal value As Boolean)
                _isPopupYN = value
            End Set
        End Property
        ''' <summary>
        ''' if launched as dialog, will be expanded on the screen maximized
        ''' </summary>
        ''' <remarks></remarks>
        Public Property pIsFullScreenYN As Boolean
            Get
                Return _isFullScreenYN
            End Get
            Set(ByVal value As Boolean)
                _isFullScreenYN = value
            End Set
        End Property
        ''' <summary>
        ''' Define the current state of panel (expanded or collapsed)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property pIsExpandedYN As Boolean
            Get
                Return _isExpandedYN
            End Get
            Set(ByVal value As Boolean)
                _isExpandedYN = value
            End Set
        End Property
        ''' <summary>
        ''' Get if the width of object render will be 100%
        ''' </summary>
        ''' <remarks></remarks>
        Public Property pIsFullWidthYN As Boolean
            Get
                ' Setting True before PreRender suppresses the inline-block display just as a 100%
                ' width does.
                Return _isFullWidthYN
            End Get
            Set(ByVal value As Boolean)
                _isFullWidthYN = value
            End Set
        End Property
        ''' <summary>
        ''' Get or set if enable the user in excecution time to expand the panel when collapsed by the developer or server
        ''' </summary>
        ''' <remarks></remarks>
        Public Property pEnableExpandYN As Boolean
            Get
                Return _enableExpandYN
            End Get
            Set(ByVal value As Boolean)
                _enableExpandYN = value
            End Set
        End Property
        ''' <summary>
        ''' Get or set the minimal width of the object
        ''' </summary>
        ''' <remarks></remarks>
        Public Property pWidthMin As System.Web.UI.WebControls.Unit
            Get
                Return _widthMin
            End Get
            Set(value As System.Web.UI.WebControls.Unit)
                _widthMin = value
            End Set
        End Property
        ''' <summary>
        ''' Get or set the maximum width of the object
        ''' </summary>
        ''' <remarks></remarks>
        Public Property pWidthMax As System.Web.UI.WebControls.Unit
            Get
                Return _widthMax
            End Get
            Set(value As System.Web.UI.WebControls.Unit)
                _widthMax = value
            End Set
        End Property
        ''' <summary>
        ''' Get or set top margin of object
        ''' </summary>
        ''' <remarks></remarks>
        Public Property pMarginTop As Integer
            Get
                ' Written as margin-top in px only when greater than zero.
                Return _marginTop
            End Get
            Set(value As Integer)
                _marginTop = value
            End Set
        End Property
        ''' <summary>
        ''' Get or set bottom margin of object
        ''' </summary>
        ''' <remarks></remarks>
        Public Property pMarginBottom As Integer
            Get
                Return _marginBottom
            End Get
            Set(value As Integer)
                _marginBottom = value
            End Set
        End Property

        Public Property pPrintHide As Boolean
            Get
                ' True appends sGroupPrintHide to the rendered class.
                Return _printHide
            End Get
            Set(value As Boolean)
                _printHide = value
            End Set
        End Property

#End Region

    End Class
End Namespace
