' Turns Group into a popup loader that shows a slider bar and a waiting text, and records itself
' per request in pInstance. OnInit adds the slider panels and forces BLOCK mode, popup and centre
' alignment before Group's own init inserts its header children in front of them. OnPreRender tags
' the slider parts, feeds the group part of its own style into the base pStyle and colours the
' slider, all before Group's PreRender reads those settings. Because it is a Loader, Group renders
' its popup wrapper without the initial display:none.
Imports System.ComponentModel
Imports System.Web.UI

Namespace BRIGHT_Framework.NWeb.NControls.NLoader
    <DesignerCategory("")>
    <ParseChildren(False)>
    <Bindable(False)>
    <PersistChildren(True)>
    Public Class Loader
        Inherits NGroup.Group

#Region "Variables"

        ''' <summary>
        ''' Its own style type, shadowing Group's pStyle; mUpdateSlider passes its pGroup part to
        ''' the base before Group's PreRender reads it.
        ''' </summary>
        Private _style As New NModels.Style
        ''' <summary>
        ''' Default text is the localised wait message followed by three dots; pText replaces it.
        ''' </summary>
        Private _text As String = ValteVio.Language.GENERAL_PLEASEWAIT & "..."

        Private WithEvents _pnlSliderBackground As New System.Web.UI.WebControls.Panel
        Private WithEvents _pnlSliderState As New System.Web.UI.WebControls.Panel
        Private WithEvents _lblSliderTitle As New System.Web.UI.WebControls.Label

#End Region

#Region "Initializers & Renderers"

        ''' <summary>
        ''' Runs before Group's OnInit, so the slider panel added here ends up after the hidden
        ''' field, title and icon that Group inserts at indices 0 to 2.
        ''' </summary>
        Protected Overrides Sub OnInit(e As System.EventArgs)
            mInitRoot()
            mInitSlider()

            MyBase.OnInit(e)
        End Sub

        ''' <summary>
        ''' Runs before Group's PreRender: the bs-class set here is kept by Group, and the base
        ''' style must be in place before Group's mUpdateMain and mUpdateTitle read it.
        ''' </summary>
        Protected Overrides Sub OnPreRender(e As EventArgs)
            mUpdateAttributes()
            mUpdateSlider()

            MyBase.OnPreRender(e)
        End Sub

#End Region

#Region "Triggers"

        ''' <summary>
        ''' overriden method called by javascript to show 
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Function mGetJavascriptShow() As String
            ' Ignores pContentId and calls one global script object, so every loader instance is
            ' shown through the same client handle.
            Return "LoaderDefault.mShow();"
        End Function

        ''' <summary>
        ''' overriden method called by javascript to hide
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Function mGetJavascriptHide() As String
            Return "LoaderDefault.mHide();"
        End Function

#End Region

#Region "Functions"

#Region "Init"

        Private Sub mInitRoot()
            pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.Loader.css", False)
            ' Prefixed at init, so it becomes part of the declared class that Group restores; e.g.
            ' declared "x" renders as "sGroup sGroupBlock sLoaderMain x".
            CssClass = "sLoaderMain " & CssClass
            pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.Loader.js", False)

            ' The last Loader to initialise in a request becomes pInstance.
            Loader.pInstance = Me
        End Sub

        Private Sub mInitSlider()
            ' These feed Group's PreRender: Center gives display:block and auto side margins,
            ' BLOCK the block classes, and popup gives position:fixed plus the wrapper divs.
            HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center
            pMode = NGroup.NEnums.EMode.BLOCK
            pIsPopupYN = True
            Style.Add("padding", "20px")

            _pnlSliderBackground.CssClass = "sLoaderSliderBackground"
            Me.Controls.Add(_pnlSliderBackground)

            _pnlSliderState.CssClass = "sLoaderSliderState"
            ' The state bar and the title label sit inside the background panel.
            _pnlSliderBackground.Controls.Add(_pnlSliderState)

            _lblSliderTitle.CssClass = "sLoaderSliderTitle"
            _pnlSliderBackground.Controls.Add(_lblSliderTitle)
        End Sub

#End Region

#Region "Update"

        Private Sub mUpdateAttributes()
            If Attributes("bs-class") Is Nothing Then
                Attributes.Add("bs-class", "Loader")
            End If

            _pnlSliderBackground.Attributes.Add("bs-master", pContentId)
            _pnlSliderBackground.Attributes.Add("bs-id", "slider-background")
            _pnlSliderState.Attributes.Add("bs-master", pContentId)
            _pnlSliderState.Attributes.Add("bs-id", "slider-state")
        End Sub

        Private Sub mUpdateSlider()
            ' Replaces the base style on every PreRender with the pGroup part of this loader's
            ' style.
            MyBase.pStyle = _style.pGroup

            ' One gradient only: Mono's CssStyleCollection can't read repeated "background"
            ' declarations back from the view state on a postback. The gradient runs from
            ' pSliderBackgroundColorUntil at the top to pSliderBackgroundColorFrom at the bottom.
            _pnlSliderBackground.Style.Add("background", "linear-gradient(" & _style.pSliderBackgroundColorUntil & ", " & _style.pSliderBackgroundColorFrom & ")")
            _pnlSliderBackground.Style.Add("-pie-background", "linear-gradient(" & _style.pSliderBackgroundColorUntil & ", " & _style.pSliderBackgroundColorFrom & ")") 'IE<9 with PIE
            _pnlSliderBackground.Style.Add("filter", "progid:DXImageTransform.Microsoft.gradient( startColorstr='" & _style.pSliderBackgroundColorUntil & "', endColorstr='" & _style.pSliderBackgroundColorFrom & "',GradientType=0)") 'IE<9 without PIE (filter not support remove color transparency)
            _pnlSliderBackground.Style.Add("border-color", _style.pSliderBorderColor)

            ' The bar's gradient, its colours first passed through ColorConverter.mGetColor with 10.
            _pnlSliderState.Style.Add("background", "linear-gradient(" & BRIGHT_Framework.NWeb.NBasic.ColorConverter.mGetColor(_style.pSliderBackgroundColorFrom, 10) & ", " & BRIGHT_Framework.NWeb.NBasic.ColorConverter.mGetColor(_style.pSliderBackgroundColorUntil, 10) & ")")
            _pnlSliderState.Style.Add("-pie-background", "linear-gradient(" & BRIGHT_Framework.NWeb.NBasic.ColorConverter.mGetColor(_style.pSliderBackgroundColorFrom, 10) & ", " & BRIGHT_Framework.NWeb.NBasic.ColorConverter.mGetColor(_style.pSliderBackgroundColorUntil, 10) & ")") 'IE<9 with PIE
            _pnlSliderState.Style.Add("filter", "progid:DXImageTransform.Microsoft.gradient( startColorstr='" & BRIGHT_Framework.NWeb.NBasic.ColorConverter.mGetColor(_style.pSliderBackgroundColorFrom, 10) & "', endColorstr='" & BRIGHT_Framework.NWeb.NBasic.ColorConverter.mGetColor(_style.pSliderBackgroundColorUntil, 10) & "',GradientType=0)") 'IE<9 without PIE (filter not support remove color transparency)
            _pnlSliderState.Style.Add("border-color", _style.pSliderBorderColor)

            ' Text and colour are set at PreRender, so any pText change made before then shows;
            ' the colour string must be one ColorTranslator.FromHtml accepts.
            _lblSliderTitle.Text = _text
            _lblSliderTitle.ForeColor = System.Drawing.ColorTranslator.FromHtml(_style.pSliderFontColor)
        End Sub

#End Region

#End Region

#Region "Properties"

        ''' <summary>
        ''' Get or set style of object
        ''' </summary>
        ''' <remarks></remarks>
        Public Shadows Property pStyle As NModels.Style
            Get
                Return _style
            End Get
            Set(ByVal value As NModels.Style)
                _style = value
            End Set
        End Property
        ''' <summary>
        ''' Get or set the text of loader
        ''' </summary>
        ''' <remarks></remarks>
        Public Property pText As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = value
            End Set
        End Property

        Public Shared Property pInstance As Loader
            Get
                ' Stored in HttpContext.Current.Items, so it lasts only for the current request
                ' and needs an HTTP context.
                Return System.Web.HttpContext.Current.Items("BsLoader")
            End Get
            Set(ByVal value As Loader)
                System.Web.HttpContext.Current.Items("BsLoader") = value
            End Set
        End Property

#End Region

    End Class
End Namespace
