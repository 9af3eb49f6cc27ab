' Serves as the abstract base for form input controls rendered as a Panel. Each instance registers
' its client script and stylesheet, keeps an identifier across postbacks through a hidden input,
' and sends its settings to the client script as bs-* attributes. OnInit adds the hidden input and
' registers for post data. OnPreRender writes the shared style rules, the attributes and the CSS
' classes. Validation runs through mGetExceptions, which subclasses extend, and mValidate turns
' its result into the invalid attribute, a tooltip and CSS classes; subclasses supply pIsEmpty and
' the control that carries focus.
Option Explicit On
Imports System.Web.UI
Imports BRIGHT_Framework_Lib_Log
Imports ValteVio
Imports BRIGHT_Framework.NWeb.NControls.NNavigation.NButton

Namespace BRIGHT_Framework.NWeb.NControls.NForm
Public MustInherit Class Field
    Inherits System.Web.UI.WebControls.Panel
    Implements System.Web.UI.IPostBackDataHandler
    Implements System.Web.UI.IPostBackEventHandler

    ''' <summary>
    ''' Held in a Shared field, so every Field in the application domain uses one style, and a
    ''' change affects all pages rendered afterwards.
    ''' </summary>
    Private Shared _style As NModels.Style = New NModels.Style
    Public Shared Property pStyle As NModels.Style
        Get
            Return _style
        End Get
        Set(ByVal value As NModels.Style)
            _style = value
        End Set
    End Property

    Private _guid As String
    Public ReadOnly Property pGuid As String
        Get
            ' Resolved once per instance. On a postback the hidden input returns "1-" plus the
            ' earlier identifier, and Substring(2) strips the prefix, so "1-3f2a" yields "3f2a".
            ' Two characters or fewer, including the empty string on first load, gets a fresh
            ' 32-digit hex Guid.
            If _guid Is Nothing Then
                Dim lGuid As String = mGetPostback()
                If lGuid.Length > 2 Then
                    _guid = lGuid.Substring(2)
                Else
                    _guid = System.Guid.NewGuid().ToString("N")
                End If
            End If
            Return _guid
        End Get
    End Property

    Private Shared _buttonType As Type
    ''' <summary>
    ''' When pButtonType is set, creates an instance of it, which needs that type to derive from
    ''' Button and have a parameterless constructor; otherwise falls back to a plain Button. The
    ''' first Nothing test is always true at that point.
    ''' </summary>
    Public Overloads Shared Function mCreateButton() As Button
        Dim lButton As Button = Nothing
        If lButton Is Nothing AndAlso pButtonType IsNot Nothing Then
            lButton = Activator.CreateInstance(pButtonType)
        End If
        If lButton Is Nothing Then
            lButton = New Button
        End If
        Return lButton
    End Function

    Public Shared Property pButtonType As Type
        Get
            Return _buttonType
        End Get
        Set(ByVal value As Type)
            _buttonType = value
        End Set
    End Property

    ''' <summary>
    ''' RegisterRequiresPostBack makes the page call LoadPostData on every postback even though no
    ''' form key equals this control's UniqueID. mInitRoot and mInitMobile go through pPage, so the
    ''' host page must be an NPage.Page.
    ''' </summary>
    Protected Overrides Sub OnInit(ByVal e As EventArgs)
        mInitRoot()
        mInitMobile()
        Me.Page.RegisterRequiresPostBack(Me)
        MyBase.OnInit(e)
    End Sub

    ''' <summary>
    ''' mValidate may run before this; mUpdateRoot then rewrites the enabled/disabled class pair but
    ''' leaves sFieldGeneralStyleInvalid in place, so the validation result survives into the
    ''' rendered output.
    ''' </summary>
    Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
        mUpdateStyle()
        mUpdateAttributes()
        mUpdateRoot()
        MyBase.OnPreRender(e)
    End Sub

#Region "Interface - IPostBackDataHandler - Start"
    ''' <summary>
    ''' Returning True makes the page call RaisePostDataChangedEvent after all post data is loaded;
    ''' both are Overridable for subclasses to read their own values.
    ''' </summary>
    Public Overridable Function LoadPostData(ByVal iPostDatKey As String, ByVal iPostCollection As Collections.Specialized.NameValueCollection) As Boolean Implements System.Web.UI.IPostBackDataHandler.LoadPostData
        Return True
    End Function

    Public Overridable Sub RaisePostDataChangedEvent() Implements System.Web.UI.IPostBackDataHandler.RaisePostDataChangedEvent

    End Sub
#End Region

#Region "Interface - IPostBackEventHandler - Start"

    ''' <summary>
    ''' Reached when client script runs the reference stored in bs-settings-postback, which names
    ''' this control as the event target; the argument is ignored.
    ''' </summary>
    Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements System.Web.UI.IPostBackEventHandler.RaisePostBackEvent
        RaiseEvent eValueChanged(Me, Nothing)
    End Sub
#End Region

    Public Event eValueChanged(ByVal iSender As Object, ByVal iEventArgs As System.EventArgs)

    ''' <summary>
    ''' If mGetExceptions throws, the exception is logged and becomes the only entry of the
    ''' still-empty list, so a failing check marks the field invalid instead of failing the request.
    ''' </summary>
    Public Function mValidate() As IList(Of Exception)
        Dim lReturn As IList(Of Exception) = New List(Of Exception)
        Try
            lReturn = mGetExceptions()
        Catch ex As Exception
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.vWarning, ex)
            lReturn.Add(ex)
        End Try

        Me.Attributes.Item("invalid") = If(lReturn.Count = 0, "0", "1")
        Me.ToolTip = ""
        If lReturn.Count > 0 Then
            ' Messages are joined with CRLF. Only NExceptions.Field messages appear as written;
            ' every other exception type shows the general unknown-exception text instead.
            For Each lException In lReturn
                Me.ToolTip &= If(Me.ToolTip.Length > 0, vbCrLf, "")
                If TypeOf lException Is NExceptions.Field Then
                    Me.ToolTip &= lException.Message
                Else
                    Me.ToolTip &= Language.GENERAL_UNKNOWNEXCPETION
                End If
            Next
        End If
        ' The four classes are removed before being appended again, so repeated calls do not pile
        ' up duplicates. For example, "x sFieldGeneral sFieldGeneralStyle
        ' sFieldGeneralStyleInvalid" becomes "x", then gets the enabled pair and, if still
        ' invalid, the invalid class.
        Me.CssClass = mRemoveClassName(Me.CssClass, "sFieldGeneralStyle")
        Me.CssClass = mRemoveClassName(Me.CssClass, "sFieldGeneralDisabled")
        Me.CssClass = mRemoveClassName(Me.CssClass, "sFieldGeneralStyleInvalid")
        Me.CssClass = mRemoveClassName(Me.CssClass, "sFieldGeneral")
        Me.CssClass &= If(pIsEnabled, " sFieldGeneral sFieldGeneralStyle", " sFieldGeneralDisabled")
        If pIsEnabled AndAlso lReturn.Count > 0 Then
            Me.CssClass &= " sFieldGeneralStyleInvalid"
        End If

        Return lReturn
    End Function

    Public Overridable Function mGetExceptions() As IList(Of Exception)
        Dim lReturn As List(Of Exception) = New List(Of Exception)

        ' Checks stop at the first failure: the custom delegate runs only when the required check
        ' passed and the field is visible. A delegate result of Nothing means valid; any other
        ' string, even an empty one, becomes the message of a FieldCustom exception.
        If lReturn.Count = 0 AndAlso pIsRequired AndAlso pIsEmpty Then
            lReturn.Add(New NExceptions.FieldRequired(Me))
        End If
        If lReturn.Count = 0 AndAlso _isValidCustom IsNot Nothing AndAlso Me.Visible Then
            Dim lMessage As String = _isValidCustom(Me)
            If lMessage IsNot Nothing Then
                lReturn.Add(New NExceptions.FieldCustom(Me, lMessage))
            End If
        End If
        Return lReturn
    End Function

#Region "Properties - Start"
    Private _focus As Boolean
    Public Property pFocus As Boolean
        Get
            Return _focus
        End Get
        Set(ByVal value As Boolean)
            _focus = value
        End Set
    End Property

    Public ReadOnly Property pIsValid As Boolean
        Get
            Dim lReturn As Boolean = False
            Try
                ' The Integer from If converts to Boolean, so 1 gives True. Unlike mValidate, this
                ' leaves attributes, tooltip and classes untouched, and a thrown exception is
                ' logged and reads as False.
                lReturn = If(mGetExceptions().Count = 0, 1, 0)

            Catch ex As Exception
                Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.vWarning, ex)
            End Try
            Return lReturn
        End Get
    End Property

    Private _isValidCustom As DIsValidCustom
    Public Delegate Function DIsValidCustom(ByVal iField As Field) As String '$Message
    Public Property pIsValidCustom As DIsValidCustom
        Get
            Return _isValidCustom
        End Get
        Set(ByVal value As DIsValidCustom)
            _isValidCustom = value
        End Set
    End Property

    Private _isRequired As Boolean
    Public Property pIsRequired As Boolean
        Get
            Return _isRequired
        End Get
        Set(ByVal value As Boolean)
            _isRequired = value
        End Set
    End Property

    Public ReadOnly Property pIsPostback As Boolean
        Get
            ' True only on a postback that carried this field's hidden input with the "1-" prefix
            ' written by mInitRoot; on first load mGetPostback returns an empty string, giving
            ' False.
            Return Me.mGetPostback().StartsWith("1-")
        End Get
    End Property

    Private _hdfPostback As New HtmlControls.HtmlInputHidden
    Protected Friend ReadOnly Property pPage As NControls.NPage.Page
        Get
            ' Returns Nothing when the page is another type; the callers in this class dereference
            ' the result without checking.
            If Not TypeOf Me.Page Is NControls.NPage.Page Then
                Return Nothing
            End If
            Return DirectCast(Me.Page, NControls.NPage.Page)
        End Get
    End Property

    Private _autoPostBack As Boolean
    Public Property pAutoPostBack As Boolean
        Get
            Return _autoPostBack
        End Get
        Set(value As Boolean)
            _autoPostBack = value
        End Set
    End Property

    ''' <summary>
    ''' Overridable so subclasses can tie the enabled state to their own child controls; mValidate,
    ''' mUpdateRoot, mUpdateAttributes and mLoadValue all read it through this property.
    ''' </summary>
    Public Overridable Property pIsEnabled As Boolean
        Get
            Return Me.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' When False, mUpdateRoot leaves CssClass alone and the client receives
    ''' bs-settings-enablestyle=false.
    ''' </summary>
    Private _enableStyle As Boolean = True
    Public Property pEnableStyle As Boolean
        Get
            Return _enableStyle
        End Get
        Set(ByVal value As Boolean)
            _enableStyle = value
        End Set
    End Property

    ''' <summary>
    ''' Any value set before OnInit is overwritten by mInitMobile with the page's device detection.
    ''' </summary>
    Private _enableMobileYN As Boolean = False
    Public Property pEnableMobileYN As Boolean
        Get
            Return _enableMobileYN
        End Get
        Set(ByVal value As Boolean)
            _enableMobileYN = value
        End Set
    End Property

    Private _enterControl As Control
    Public Property pEnterControl As Control
        Get
            Return _enterControl
        End Get
        Set(ByVal value As Control)
            _enterControl = value
        End Set
    End Property

    ''' <summary>
    ''' False makes mUpdateRoot set TabIndex -1 on every WebControl that pPage.mGetControls returns
    ''' for this field.
    ''' </summary>
    Private _tabStopYN As Boolean = True
    Public Property pTabStopYN As Boolean
        Get
            Return _tabStopYN
        End Get
        Set(ByVal value As Boolean)
            _tabStopYN = value
        End Set
    End Property

    Private _title As String
    Public Property pTitle() As String
        Get
            Return _title
        End Get
        Set(ByVal value As String)
            _title = value
        End Set
    End Property

    ''' <summary>
    ''' mUpdateStyle uses only the numeric value, rounded and written as pixels whatever the unit
    ''' type.
    ''' </summary>
    Private _widthMin As WebControls.Unit
    Public Property pWidthMin As WebControls.Unit
        Get
            Return _widthMin
        End Get
        Set(ByVal value As WebControls.Unit)
            _widthMin = value
        End Set
    End Property

    Private _widthMax As WebControls.Unit
    Public Property pWidthMax As WebControls.Unit
        Get
            Return _widthMax
        End Get
        Set(ByVal value As WebControls.Unit)
            _widthMax = value
        End Set
    End Property

#End Region

    Public MustOverride ReadOnly Property pIsEmpty As Boolean

    ''' <summary>
    ''' mUpdateAttributes tags the returned control with bs-master and bs-focus; Nothing skips the
    ''' tagging.
    ''' </summary>
    Protected MustOverride Function mGetFocusControl() As Control
    Protected Friend Function mGetFocusControlFriend() As Control
        Return Me.mGetFocusControl
    End Function

    Private Sub mInitRoot()
        Me.pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.Field.css", False)
        Me.pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.Field.js", False)

        ' The value "1-" plus pGuid is what pGuid and pIsPostback read back on the next request.
        _hdfPostback.ID = Me.ID & "-post"
        _hdfPostback.Value = "1-" & pGuid
        Me.Controls.Add(_hdfPostback)
    End Sub

    Private Sub mLoadValue()
        ' Sets _focus only when enabled, on this field's postback, and when __EVENTTARGET resolves
        ' to a Field: true if that Field is this one, false for any other. A non-Field target or
        ' no target leaves _focus as it was.
        If Not pIsEnabled OrElse Not pIsPostback Then
            Exit Sub
        End If

        Dim lID As String = Me.Page.Request.Params.Get("__EVENTTARGET")
        If String.IsNullOrEmpty(lID) Then
            Exit Sub
        End If

        Dim lControl As Control = Me.Page.FindControl(lID)
        If TypeOf lControl Is Field Then
            If lControl Is Me Then
                _focus = True
            Else
                _focus = False
            End If
        End If
    End Sub

    Protected Sub mInitMobile()
        _enableMobileYN = pPage.pIsMobileDevice
    End Sub

    Private Sub mUpdateAttributes()
        ' bs-class is only defaulted, so a subclass that set its own value earlier keeps it.
        If Me.Attributes("bs-class") Is Nothing Then
            Me.Attributes.Add("bs-class", "Field")
        End If

        Me.Attributes.Add("bs-settings-focus", If(_focus, "true", "false"))
        Me.Attributes.Add("bs-settings-enabled", If(pIsEnabled, "true", "false"))
        Me.Attributes.Add("bs-settings-autopostback", If(_autoPostBack, "true", "false"))
        Me.Attributes.Add("bs-settings-enablestyle", If(_enableStyle, "true", "false"))
        ' This client call ends in RaisePostBackEvent on this control.
        Me.Attributes.Add("bs-settings-postback", Page.ClientScript.GetPostBackEventReference(Me, Nothing))
        Me.Attributes.Add("bs-settings-required", If(_isRequired, "true", "false"))
        Me.Attributes.Add("bs-settings-enable-mobile", If(_enableMobileYN, "true", "false"))
        ' With no enter control, the attribute value is Nothing.
        Me.Attributes.Add("bs-settings-enter-control", If(_enterControl IsNot Nothing, _enterControl.ClientID, Nothing))
        Me.Attributes.Add("bs-settings-tabstop", If(_tabStopYN, "true", "false"))
        Me.Attributes.Add("bs-settings-guid", pGuid)
        Me.Attributes.Add("bs-settings-title", _title)

        _hdfPostback.Attributes.Add("bs-master", Me.ClientID)
        _hdfPostback.Attributes.Add("bs-id", "postback")

        ' Both branches tag the focus control with this field's ClientID as bs-master, letting the
        ' client script find the owning field; controls of other types stay untagged.
        Dim hFocus As Control = mGetFocusControl()
        If hFocus IsNot Nothing Then
            If TypeOf hFocus Is WebControls.WebControl Then
                Dim lControl As WebControls.WebControl = hFocus
                lControl.Attributes.Add("bs-master", Me.ClientID)
                lControl.Attributes.Add("bs-focus", "1")
            End If
            If TypeOf hFocus Is HtmlControls.HtmlControl Then
                Dim lControl As HtmlControls.HtmlControl = hFocus
                lControl.Attributes.Add("bs-master", Me.ClientID)
                lControl.Attributes.Add("bs-focus", "1")
            End If
        End If
    End Sub

    Private Sub mUpdateRoot()
        ' Repeats the class reset from mValidate without touching sFieldGeneralStyleInvalid.
        If _enableStyle Then
            Me.CssClass = mRemoveClassName(Me.CssClass, "sFieldGeneralStyle")
            Me.CssClass = mRemoveClassName(Me.CssClass, "sFieldGeneralDisabled")
            Me.CssClass = mRemoveClassName(Me.CssClass, "sFieldGeneral")
            Me.CssClass &= If(pIsEnabled, " sFieldGeneral sFieldGeneralStyle", " sFieldGeneralDisabled")
        End If

        If Not _tabStopYN Then
            For Each lControl In pPage.mGetControls(Me, Nothing)
                If TypeOf lControl Is WebControls.WebControl Then
                    CType(lControl, WebControls.WebControl).TabIndex = -1
                End If
            Next
        End If
    End Sub

    Private Sub mUpdateStyle()

        ' Rules go to selectors shared by all fields and are built from the Shared _style, so
        ' every field emits the same text. Border properties appear only when a border color is
        ' set, and radius only when it is above zero.
        Dim lStyle As String = ""
        If _style.pBorderColorDefault IsNot Nothing Then
            lStyle &= "border-color: " & _style.pBorderColorDefault & ";"
            lStyle &= "border-style: solid;"
            lStyle &= "border-width: 1px;"
        End If
        If _style.pBorderRadius > 0 Then
            lStyle &= "border-radius: " & _style.pBorderRadius & "px;"
            lStyle &= "-moz-border-radius: " & _style.pBorderRadius & "px;"
            lStyle &= "-webkit-border-radius: " & _style.pBorderRadius & "px;"
        End If
        lStyle &= "background-color: " & _style.pBackgroundColorDefault & ";"
        lStyle &= "color: " & _style.pFontColor & ";"
        pPage.pClientScript.mAddStyle(Me, "div.sFieldGeneralStyle", lStyle)

        Dim lStyleAutofill As String = ""
        ' The autofill rules paint an inset shadow of the background color over the browser's own
        ' autofill fill.
        lStyleAutofill &= "color: " & _style.pBackgroundColorDefault & " !important;"
        lStyleAutofill &= "-webkit-box-shadow: 0 0 0px 1000px " & _style.pBackgroundColorDefault & " inset;"
        pPage.pClientScript.mAddStyle(Me, "input:-webkit-autofill", lStyleAutofill)

        Dim lStyleFocus As String = ""
        If _style.pBorderColorFocus IsNot Nothing Then
            lStyleFocus &= "border-color: " & _style.pBorderColorFocus & ";"
            lStyleFocus &= "border-style: solid;"
            lStyleFocus &= "border-width: 1px;"
            lStyleFocus &= "box-shadow: 1px 1px 1px 0px rgba(0, 0, 0, 0.5);"
            lStyleFocus &= "-moz-box-shadow: 1px 1px 1px 0px rgba(0, 0, 0, 0.5);"
            lStyleFocus &= "-webkit-box-shadow: 1px 1px 1px 0px rgba(0, 0, 0, 0.5);"
        End If
        lStyleFocus &= "background-color: " & _style.pBackgroundColorFocus & ";"
        pPage.pClientScript.mAddStyle(Me, "div.sFieldGeneralStyleFocus", lStyleFocus)

        Dim lStyleAutofillFocus As String = ""
        lStyleAutofillFocus &= "color: " & _style.pBackgroundColorDefault & " !important;"
        lStyleAutofillFocus &= "-webkit-box-shadow: 0 0 0px 1000px " & _style.pBackgroundColorFocus & " inset;"
        pPage.pClientScript.mAddStyle(Me, "input:-webkit-autofill:focus", lStyleAutofillFocus)

        Dim lStyleInvalid As String = ""
        If _style.pBorderColorInvalid IsNot Nothing Then
            lStyleInvalid &= "border-left-color: " & _style.pBorderColorInvalid & ";"
            lStyleInvalid &= "border-left-style: solid;"
            lStyleInvalid &= "border-left-width: 10px;"
        End If
        pPage.pClientScript.mAddStyle(Me, "div.sFieldGeneralStyleInvalid", lStyleInvalid)

        Dim lStyleNavigation As String = ""
        If _style.pBackgroundColorNavigation IsNot Nothing Then
            lStyleNavigation &= "background-color: " & _style.pBackgroundColorNavigation & ";"
        End If
        pPage.pClientScript.mAddStyle(Me, "div.sFieldGeneralStyleNavigation", lStyleNavigation)

        ' Unit.Value is rounded to whole pixels, so 120.6 becomes 121px; the unit type is not
        ' consulted.
        If Not _widthMin.IsEmpty Then Me.Style.Add("min-width", CInt(Math.Round(_widthMin.Value)) & "px")
        If Not _widthMax.IsEmpty Then Me.Style.Add("max-width", CInt(Math.Round(_widthMax.Value)) & "px")

    End Sub

    ''' <summary>
    ''' The key follows the UniqueID form, so UniqueID "ctl00$Main$txtName" gives
    ''' "ctl00$Main$txtName-post". Returns an empty string on first load or when the key was not
    ''' posted.
    ''' </summary>
    Private Function mGetPostback() As String
        Dim lPostbackKey As String = Me.UniqueID & "-post"
        Dim lReturn As String = ""
        If Me.Page.IsPostBack AndAlso Me.Page.Request.Form.AllKeys.Contains(lPostbackKey) Then
            lReturn = Me.Page.Request.Form(lPostbackKey)
        End If
        Return lReturn
    End Function

    Private Function mRemoveClassName(ByVal iCssClass As String, ByVal iSearchClassName As String) As String
        Dim lReturn As String = String.Empty

        Dim lRemove As String = Text.RegularExpressions.Regex.Escape(iSearchClassName)
        ' The name must be preceded by the start or whitespace and not followed by a non-space
        ' character, so removing "sFieldGeneral" leaves "sFieldGeneralStyle" alone. "a
        ' sFieldGeneral b" becomes "a b" because the leading space is consumed. Escape keeps any
        ' regex metacharacters in the name literal.
        Dim lRegex As New Text.RegularExpressions.Regex("(?:^|\s)" & lRemove & "(?!\S)")
        Return lRegex.Replace(iCssClass, "")
    End Function
End Class
End Namespace
