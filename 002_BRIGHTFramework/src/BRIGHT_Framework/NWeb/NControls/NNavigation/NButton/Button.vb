' Renders a navigation button as a Panel that wraps a hidden real Button, an icon image and a
' content label, arranged by icon alignment. OnInit builds the fixed child tree and registers the
' CSS and script resources. OnPreRender then runs postback registration, attribute output,
' styling, layout, icon and content steps in that order. Settings reach the client as
' "bs-settings-*" attributes on the panel, and child elements are tagged with "bs-master" (the
' panel's ClientID) and "bs-id". Clicks on the hidden button are re-raised as this control's Click
' event.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports BRIGHT_Framework.NWeb.NControls.NNavigation.NButton.NEnums
Imports ValteVio

Namespace BRIGHT_Framework.NWeb.NControls.NNavigation.NButton

    Public Class Button : Inherits Panel : Implements INamingContainer : Implements IButtonControl : Implements IPostBackEventHandler

#Region "Fields"

        'properties
        Dim _titleCustom As String
        ''' <summary>
        ''' Left is the default alignment. mUpdateMode places the icon and content panels only for
        ''' the four EAlign cases it handles.
        ''' </summary>
        Dim _iconAlign As EAlign = EAlign.LEFT
        Dim _iconPath As String
        Dim _iconSize As Drawing.SizeF
        Dim _scriptCustom As String
        Dim _confirmEnabledYN As Boolean
        ''' <summary>
        ''' Default confirmation text; assigning pConfirmMessageCustom also switches confirmation on
        ''' or off.
        ''' </summary>
        Dim _confirmMessageCustom As String = Language.CONFIRM_ARE_YOU_SURE
        Dim _navigateUrl As String
        Dim _navigateTarget As ETarget
        ''' <summary>
        ''' Its two background colors feed both the inline gradient in mUpdateStyle and the
        ''' "off"/"on" color attributes in mUpdateAttributes.
        ''' </summary>
        Dim _style As NModels.Style = New NModels.Style
        Dim _enabledAutoCompleteYN As Boolean

        'interface
        Dim _causesValidation As Boolean
        Dim _commandArgument As String
        Dim _commandName As String
        Dim _postBackUrl As String
        Dim _validationGroup As String

        'inherit
        Dim _tabStopYN As Boolean = True

        'options
        Dim _enableSync As Boolean
        Dim _focus As Boolean
        ''' <summary>
        ''' Only passed to the client as the "bs-settings-timeout" attribute; 0 unless set.
        ''' </summary>
        Dim _timeout As Integer
        Dim _isDefault As Boolean = False

        ''' <summary>
        ''' Declared WithEvents so hOnClick can handle its Click; it is the element that actually
        ''' posts back, and it is hidden by the "sDefaultHide" class.
        ''' </summary>
        Dim WithEvents _btnMain As New System.Web.UI.WebControls.Button
        Dim _pnlTable As New Panel
        Dim _pnlTableRow As New Panel
        Dim _pnlIcon As New Panel
        Dim _imgIcon As New Image
        Dim _pnlContent As New System.Web.UI.WebControls.Panel
        Dim _pnlContentHolder As New Panel
        Dim _lblContent As New Label


        ''' <summary>
        ''' Raised from hOnClick whenever the hidden inner button reports a click.
        ''' </summary>
        Public Event Click As EventHandler Implements IButtonControl.Click
        Public Event Command As CommandEventHandler Implements IButtonControl.Command

#End Region

#Region "Initialize & Load"

        ''' <summary>
        ''' Children are built before the base OnInit runs. Only _btnMain and _pnlTable are attached
        ''' to this control here; the icon and content panels are filled now but are attached to the
        ''' table later, in mUpdateMode.
        ''' </summary>
        Protected Overrides Sub OnInit(ByVal e As System.EventArgs)
            mInitMain()
            mInitIcon()
            mInitContent()

            MyBase.OnInit(e)
        End Sub

        ''' <summary>
        ''' The order matters. mUpdateMode attaches the icon and content panels before
        ''' mUpdateContent moves this control's other children into the content holder and decides
        ''' whether to hide the content panel.
        ''' </summary>
        Protected Overrides Sub OnPreRender(ByVal e As System.EventArgs)
            mUpdateAsync()
            mUpdateAttributes()
            mUpdateStyle()
            mUpdateMode()
            mUpdateIcon()
            mUpdateContent()

            MyBase.OnPreRender(e)
        End Sub

#End Region

#Region "Events"

        ''' <summary>
        ''' Forwards the inner button's click with Me as sender, so handlers receive the composite
        ''' button rather than the hidden one.
        ''' </summary>
        Protected Sub hOnClick(ByVal iSender As Object, iEventArgs As EventArgs) Handles _btnMain.Click
            RaiseEvent Click(Me, iEventArgs)
        End Sub

#End Region

#Region "Methodes"

        Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent

        End Sub

        ''' <summary>
        ''' Appends "sNavigationButton" to any CssClass already set. The inner button's ID is this
        ''' control's ID plus "btn"; with no ID the result is just "btn". _pnlTableRow gets its
        ''' class here but is attached only for LEFT and RIGHT alignment.
        ''' </summary>
        Private Sub mInitMain()
            pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.Button.css", False)
            Me.CssClass = Me.CssClass & " sNavigationButton"

            _btnMain.Text = ""
            _btnMain.CssClass = "sDefaultHide"
            _btnMain.ID = Me.ID & "btn"
            Me.Controls.Add(_btnMain)

            _pnlTable.CssClass = "sNavigationButtonTable"
            Me.Controls.Add(_pnlTable)

            _pnlTableRow.CssClass = "sNavigationButtonTableRow"

            pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.Button.js", False)
        End Sub

        Private Sub mInitIcon()
            _imgIcon.BorderWidth = 0
            _pnlIcon.Controls.Add(_imgIcon)
        End Sub

        Private Sub mInitContent()
            _pnlContent.Controls.Add(_pnlContentHolder)
            _pnlContentHolder.Controls.Add(_lblContent)
        End Sub

        ''' <summary>
        ''' When pEnableSync is set, the hidden button is passed to RegisterPostBackControl on the
        ''' page's script manager, which makes its click a full postback.
        ''' </summary>
        Private Sub mUpdateAsync()
            If _enableSync Then
                pPage.pScriptManager.RegisterPostBackControl(_btnMain)
            End If
        End Sub

        ''' <summary>
        ''' Builds the client settings. With confirmation on and the message "Delete", the confirm
        ''' attribute becomes "Delete?". With confirmation off, or a Nothing message, it stays
        ''' Nothing.
        ''' </summary>
        Private Sub mUpdateAttributes()
            Dim confirmResult As String = Nothing
            If _confirmEnabledYN Then
                confirmResult = _confirmMessageCustom
                If confirmResult IsNot Nothing Then
                    confirmResult &= "?"
                End If
            End If

            Dim scriptResult As String = Nothing
            If Not String.IsNullOrEmpty(_scriptCustom) Then
                scriptResult = _scriptCustom
                If scriptResult.Trim(" "c).Last = ";" Then
                    scriptResult &= "; "
                End If
                ' Removes every "javascript:" occurrence. For example, "javascript:go()" becomes
                ' "go()".
                If scriptResult.Contains("javascript:") Then
                    scriptResult = scriptResult.Replace("javascript:", "")
                End If
            End If

            ' Only added when missing, so a value already present in the attributes is kept.
            If Me.Attributes("bs-class") Is Nothing Then
                Me.Attributes.Add("bs-class", "NavigationButton")
            End If
            Me.Attributes.Add("bs-settings-background-color-off-from", _style.pBackgroundColorFrom)
            Me.Attributes.Add("bs-settings-background-color-off-until", _style.pBackgroundColorUntil)
            ' The "on" colors are derived from the "off" gradient colors by
            ' NBasic.ColorConverter.mGetColor with the argument 5.
            Me.Attributes.Add("bs-settings-background-color-on-from", NBasic.ColorConverter.mGetColor(_style.pBackgroundColorFrom, 5))
            Me.Attributes.Add("bs-settings-background-color-on-until", NBasic.ColorConverter.mGetColor(_style.pBackgroundColorUntil, 5))
            Me.Attributes.Add("bs-settings-enable-autocomplete", If(_enabledAutoCompleteYN, "true", "false"))
            Me.Attributes.Add("bs-settings-script-confirm", confirmResult)
            Me.Attributes.Add("bs-settings-script-custom", scriptResult)
            Me.Attributes.Add("bs-settings-navigate-target", _navigateTarget)
            ' URLs that start with "~" are resolved through NMenu.NModels.Item.mResolvePath. All
            ' other URLs, and Nothing, are written unchanged.
            Me.Attributes.Add("bs-settings-navigate-url", If(_navigateUrl IsNot Nothing AndAlso _navigateUrl(0) = "~", NMenu.NModels.Item.mResolvePath(_navigateUrl), _navigateUrl))
            Me.Attributes.Add("bs-settings-tabstop", If(_tabStopYN, "true", "false"))
            Me.Attributes.Add("bs-settings-focus", If(_focus, "true", "false"))
            Me.Attributes.Add("bs-settings-timeout", _timeout)

            ' Reflects Enabled as it stands at prerender time, so changes made after PreRender are
            ' not seen by the client.
            Me.Attributes.Add("bs-settings-enabled", If(Me.Enabled, "true", "false"))

            ' The hidden button, icon and label each carry the panel's ClientID plus a fixed role
            ' name ("button", "icon", "label").
            _btnMain.Attributes.Add("bs-master", Me.ClientID)
            _btnMain.Attributes.Add("bs-id", "button")
            _imgIcon.Attributes.Add("bs-master", Me.ClientID)
            _imgIcon.Attributes.Add("bs-id", "icon")
            _lblContent.Attributes.Add("bs-master", Me.ClientID)
            _lblContent.Attributes.Add("bs-id", "label")
        End Sub

        ''' <summary>
        ''' Turns the style model into inline CSS. A margin of 2 becomes "margin: 2px", and zero or
        ''' negative sizes add no margin.
        ''' </summary>
        Private Sub mUpdateStyle()
            If pStyle.pMarginSize > 0 Then Me.Style.Add("margin", pStyle.pMarginSize & "px")

            ' Only an exact 100% width is rewritten. "100%" is removed and replaced by
            ' display:block, so the panel fills its container, while "50%" is kept as is.
            If Me.Width.Type = UnitType.Percentage Then
                If Me.Width.Value = 100 Then
                    Me.Width = Nothing
                    Me.Style.Add("display", "block")
                End If
            End If

            ' One gradient only: Mono's CssStyleCollection can't read repeated "background"
            ' declarations back from the view state on a postback.
            Me.Style.Add("background", "linear-gradient(" & _style.pBackgroundColorFrom & ", " & _style.pBackgroundColorUntil & ")")
            ' The same gradient is repeated for the "-pie-background" property and the legacy
            ' DXImageTransform filter, so the one pair of colors drives all three declarations.
            Me.Style.Add("-pie-background", "linear-gradient(" & _style.pBackgroundColorFrom & ", " & _style.pBackgroundColorUntil & ")")
            Me.Style.Add("filter", "progid:DXImageTransform.Microsoft.gradient( startColorstr='" & _style.pBackgroundColorFrom & "', endColorstr='" & _style.pBackgroundColorUntil & "',GradientType=0)")

            ' Border color, radius and shadow are all inside this check, so turning pBorderEnabled
            ' off suppresses every one of them.
            If Me.pStyle.pBorderEnabled Then
                Me.BorderWidth = 1
                Me.Style.Add("border-color", _style.pBorderColor)
                ' A radius of 0 or less adds no rounding rules; 4 adds "4px" under all three
                ' vendor names.
                If _style.pBorderRadius > 0 Then
                    Me.Style.Add("-webkit-border-radius", _style.pBorderRadius & "px")
                    Me.Style.Add("-moz-border-radius", _style.pBorderRadius & "px")
                    Me.Style.Add("border-radius", _style.pBorderRadius & "px")
                End If
                If _style.pBorderShadow Then
                    Me.Style.Add("-webkit-box-shadow", "1px 1px 1px 0px rgba(0, 0, 0, 0.25)")
                    Me.Style.Add("-moz-box-shadow", "1px 1px 1px 0px rgba(0, 0, 0, 0.25)")
                    Me.Style.Add("box-shadow", "1px 1px 1px 0px rgba(0, 0, 0, 0.25)")
                End If
            End If

            ' The font color must be in a form ColorTranslator.FromHtml accepts, such as "#336699"
            ' or a named color.
            Me.ForeColor = Drawing.ColorTranslator.FromHtml(_style.pFontColor)
        End Sub

        ''' <summary>
        ''' For TOP and BOTTOM, icon and content go straight into the table with vertical classes,
        ''' and the Controls.Add order decides which one renders first. For LEFT and RIGHT, both go
        ''' into the table row with horizontal classes, again ordered by the Add calls.
        ''' </summary>
        Private Sub mUpdateMode()
            Select Case _iconAlign
                Case EAlign.BOTTOM
                    _pnlContent.CssClass = "sNavigationButtonContentVertical"
                    _pnlTable.Controls.Add(_pnlContent)
                    _pnlIcon.CssClass = "sNavigationButtonIconVertical"
                    _pnlTable.Controls.Add(_pnlIcon)
                Case EAlign.LEFT
                    Me._pnlTable.Controls.Add(Me._pnlTableRow)
                    _pnlIcon.CssClass = "sNavigationButtonIconHorizontal"
                    Me._pnlTableRow.Controls.Add(_pnlIcon)
                    _pnlContent.CssClass = "sNavigationButtonContentHorizontal"
                    Me._pnlTableRow.Controls.Add(_pnlContent)
                Case EAlign.RIGHT
                    Me._pnlTable.Controls.Add(Me._pnlTableRow)
                    _pnlContent.CssClass = "sNavigationButtonContentHorizontal"
                    Me._pnlTableRow.Controls.Add(_pnlContent)
                    _pnlIcon.CssClass = "sNavigationButtonIconHorizontal"
                    Me._pnlTableRow.Controls.Add(_pnlIcon)
                Case EAlign.TOP
                    _pnlIcon.CssClass = "sNavigationButtonIconVertical"
                    _pnlTable.Controls.Add(_pnlIcon)
                    _pnlContent.CssClass = "sNavigationButtonContentVertical"
                    _pnlTable.Controls.Add(_pnlContent)
            End Select
        End Sub

        ''' <summary>
        ''' Without an icon path, the image keeps no URL and the icon panel is not sized. An empty
        ''' SizeF also leaves the panel unsized.
        ''' </summary>
        Private Sub mUpdateIcon()
            If _iconPath Is Nothing Then Return
            If Not _iconSize.IsEmpty Then
                Select Case _iconAlign
                    Case EAlign.BOTTOM, EAlign.TOP
                        ' CInt rounds half to even, so a height of 16.5 becomes 16 and 17.5
                        ' becomes 18. Vertical layouts size only the height and horizontal layouts
                        ' only the width.
                        _pnlIcon.Height = CInt(_iconSize.Height)
                    Case EAlign.LEFT, EAlign.RIGHT
                        _pnlIcon.Width = CInt(_iconSize.Width)
                End Select
            End If
            _imgIcon.ImageUrl = _iconPath
        End Sub

        Private Sub mUpdateContent()
            ' When the button is not a tab stop, every WebControl returned by pPage.mGetControls
            ' for this control gets TabIndex -1.
            If Not _tabStopYN Then
                For Each control As Control In pPage.mGetControls(Me, Nothing)
                    If TypeOf control Is WebControl Then
                        CType(control, WebControl).TabIndex = -1
                    End If
                Next
            End If

            If _iconPath IsNot Nothing Then
                ' The holder and label classes are set only when an icon is stacked above or below
                ' the text.
                If _iconAlign = EAlign.TOP Or _iconAlign = EAlign.BOTTOM Then
                    _pnlContentHolder.CssClass = "sNavigationButtonContentHolder"
                    _lblContent.CssClass = "sNavigationButtonContentLabel"
                End If
            End If

            ' The children are copied to an array first, because adding a control to
            ' _pnlContentHolder removes it from Me.Controls and would change the collection being
            ' looped over. Everything except the table and the hidden button, such as markup
            ' children, ends up inside the content holder.
            For Each child In Me.Controls.Cast(Of Object)().ToArray()
                If child IsNot _pnlTable And child IsNot _btnMain Then
                    _pnlContentHolder.Controls.Add(child)
                End If
            Next

            _lblContent.Text = _titleCustom

            ' The holder always contains _lblContent, so a count of 1 or less means no extra
            ' children were moved in. With an empty title as well, the whole content panel is
            ' hidden.
            If _pnlContentHolder.Controls.Count <= 1 AndAlso _lblContent.Text.Length = 0 Then _pnlContent.Visible = False
        End Sub

#End Region

#Region "Properties"


        ''' <summary>
        ''' The title shown in the label. Like the other properties it lives in a plain field, not
        ''' in view state, so it has to be set again on every request.
        ''' </summary>
        Public Overloads Property Text As String Implements IButtonControl.Text
            Get
                Return _titleCustom
            End Get
            Set(value As String)
                _titleCustom = value
            End Set
        End Property

        Public Property pIconAlign As EAlign
            Get
                Return _iconAlign
            End Get
            Set(value As EAlign)
                _iconAlign = value
            End Set
        End Property

        Public Property pIconPath As String
            Get
                Return _iconPath
            End Get
            Set(value As String)
                _iconPath = value
            End Set
        End Property

        ''' <summary>
        ''' Protected, so only derived controls can size the icon panel; the default empty size
        ''' leaves it unsized.
        ''' </summary>
        Protected Property pIconSize As Drawing.SizeF
            Get
                Return _iconSize
            End Get
            Set(value As Drawing.SizeF)
                _iconSize = value
            End Set
        End Property

        Public Property pConfirmEnabledYN As Boolean
            Get
                Return _confirmEnabledYN
            End Get
            Set(value As Boolean)
                _confirmEnabledYN = value
            End Set
        End Property

        Public Property pConfirmMessageCustom As String
            Get
                Return _confirmMessageCustom
            End Get
            Set(value As String)
                _confirmMessageCustom = value
                ' A non-Nothing message turns confirmation on and Nothing turns it off. Setting
                ' pConfirmEnabledYN afterwards overrides this.
                _confirmEnabledYN = (value IsNot Nothing)
            End Set
        End Property

        ''' <summary>
        ''' Raw client script. mUpdateAttributes strips "javascript:" from it before writing it out.
        ''' </summary>
        Public Property pScriptCustom As String
            Get
                Return _scriptCustom
            End Get
            Set(value As String)
                _scriptCustom = value
            End Set
        End Property

        Public Property pNavigateUrl As String
            Get
                Return _navigateUrl
            End Get
            Set(value As String)
                _navigateUrl = value
            End Set
        End Property

        Public Property pNavigateTarget As ETarget
            Get
                Return _navigateTarget
            End Get
            Set(value As ETarget)
                _navigateTarget = value
            End Set
        End Property

        Public Property pStyle As NModels.Style
            Get
                Return _style
            End Get
            Set(value As NModels.Style)
                _style = value
            End Set
        End Property

        Public Property pEnableAutoCompleteYN As Boolean
            Get
                Return _enabledAutoCompleteYN
            End Get
            Set(value As Boolean)
                _enabledAutoCompleteYN = value
            End Set
        End Property

        Public Property CausesValidation As Boolean Implements IButtonControl.CausesValidation
            Get
                Return _causesValidation
            End Get
            Set(value As Boolean)
                _causesValidation = value
            End Set
        End Property

        Public Property CommandArgument As String Implements IButtonControl.CommandArgument
            Get
                Return _commandArgument
            End Get
            Set(value As String)
                _commandArgument = value
            End Set
        End Property

        Public Property CommandName As String Implements IButtonControl.CommandName
            Get
                Return _commandName
            End Get
            Set(value As String)
                _commandName = value
            End Set
        End Property

        Public Property PostBackUrl As String Implements IButtonControl.PostBackUrl
            Get
                Return _postBackUrl
            End Get
            Set(value As String)
                _postBackUrl = value
            End Set
        End Property

        Public Property ValidationGroup As String Implements IButtonControl.ValidationGroup
            Get
                Return _validationGroup
            End Get
            Set(value As String)
                _validationGroup = value
            End Set
        End Property

        ''' <summary>
        ''' Gives callers the hidden inner button, which is the control that actually posts back and
        ''' raises Click.
        ''' </summary>
        Public ReadOnly Property pDefaultButton As System.Web.UI.WebControls.Button
            Get
                Return _btnMain
            End Get
        End Property

        ''' <summary>
        ''' When false, the client receives "bs-settings-tabstop" as "false" and mUpdateContent
        ''' takes the child WebControls out of the tab order.
        ''' </summary>
        Public Property pTabStopYN As Boolean
            Get
                Return _tabStopYN
            End Get
            Set(value As Boolean)
                _tabStopYN = value
            End Set
        End Property

        Public Property pEnableSync As Boolean
            Get
                Return _enableSync
            End Get
            Set(value As Boolean)
                _enableSync = value
            End Set
        End Property

        Public Property pFocus As Boolean
            Get
                Return _focus
            End Get
            Set(value As Boolean)
                _focus = value
            End Set
        End Property

        Public Property pTimeout As Integer
            Get
                Return _timeout
            End Get
            Set(value As Integer)
                _timeout = value
            End Set
        End Property

        Public Property pIsDefault As Boolean
            Get
                Return _isDefault
            End Get
            Set(value As Boolean)
                _isDefault = value
            End Set
        End Property

        ''' <summary>
        ''' Return converts the hosting Page to NPage.Page, so this control must sit on an
        ''' NPage.Page; any other page type fails the conversion at runtime.
        ''' </summary>
        Protected Friend ReadOnly Property pPage As NPage.Page
            Get
                Return Page
            End Get
        End Property

#End Region

    End Class

End Namespace
