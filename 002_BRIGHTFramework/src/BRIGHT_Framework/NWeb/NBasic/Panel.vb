' Wraps an ASP.NET UpdatePanel around an inner WebControls panel that is added to the content
' template during OnInit. Markup children, styling properties and the Controls collection all land
' on that inner panel. The page's Init and PreRender stages become this control's own Init and
' PreRender events. Each is raised at most once per cycle, and only when mIsInitRequired or
' mIsPreRenderRequired finds a reason: a refresh, the page, or an IAsync ancestor, with init also
' forced by a postback from inside this panel. mRefresh re-runs that cycle on demand, calls Update
' for conditional panels and cascades to the nearest nested panels.
#Region " that "
#Region " Imports "

Imports BRIGHT_Framework.NControls.NBase.NEnums
Imports System.Drawing
Imports System.Web.UI
Imports System.Web.UI.WebControls

#End Region

Namespace BRIGHT_Framework.NWeb.NBasic
<PersistChildren(True), ParseChildren(False)>
Public Class Panel
   Inherits System.Web.UI.UpdatePanel
   Implements System.Web.UI.INamingContainer
   Implements IAsync

#Region " CONTROLS "

   ''' <summary>
   ''' The inner panel that actually renders the styled content; every designer property below reads
   ''' and writes it.
   ''' </summary>
   Private _pnlContent As New SContent

#End Region
#Region " VARIABLES "

   ''' <summary>
   ''' Nothing means neither markup nor code set it, in which case OnInit copies the page's setting.
   ''' </summary>
   Private _enableAsync As Boolean?
   ''' <summary>
   ''' Set by mRefresh and never cleared here. Once refreshed, this panel keeps reporting both init
   ''' and pre-render as required.
   ''' </summary>
   Private _refresh As Boolean
   ''' <summary>
   ''' Caches of the last mIsInitRequired and mIsPreRenderRequired results. Because each check
   ''' starts from its cache, a True stays True.
   ''' </summary>
   Private _initRequired As Boolean
   Private _preRenderRequired As Boolean
   Private _visible As Boolean = True
   ''' <summary>
   ''' Keep the Init and PreRender events to one raise each until mRefresh clears them.
   ''' </summary>
   Private _stateInit As Boolean
   Private _statePreRender As Boolean

#End Region
#Region " EVENTS "

   Public Event Init(ByVal iSender As Object, ByVal iEventArgs As EventArgs)
   ''' <summary>
   ''' Raised first by mRefresh; a handler can set pCanceled to stop the refresh.
   ''' </summary>
   Public Event Refresh(ByVal iSender As Object, ByVal iEventArgs As SEventArgs)
   Public Event PreRender(ByVal iSender As Object, ByVal iEventArgs As EventArgs)

#End Region
#Region " PROPERTIES devoted to designer "

   ''' <summary>
   ''' Shadows the base collection, so code typed as this class, including AddParsedSubObject, adds
   ''' children to the inner panel. Code holding a plain Control reference still sees the
   ''' UpdatePanel's own children.
   ''' </summary>
   Public Overloads ReadOnly Property Controls As ControlCollection
      Get
         Return _pnlContent.Controls
      End Get
   End Property
   Public Overloads ReadOnly Property pControls As ControlCollection
      Get
         Return Me.Controls
      End Get
   End Property
   Public Overrides Property Visible As Boolean
      Get
         Return MyBase.Visible
      End Get
      Set(ByVal iValue As Boolean)
         MyBase.Visible = iValue
      End Set
   End Property
   Public Property HorizontalAlign As System.Web.UI.WebControls.HorizontalAlign
      Get
         Return _pnlContent.HorizontalAlign
      End Get
      Set(ByVal iValue As System.Web.UI.WebControls.HorizontalAlign)
         _pnlContent.HorizontalAlign = iValue
      End Set
   End Property
   Public Property CssClass As String
      Get
         Return _pnlContent.CssClass
      End Get
      Set(ByVal iValue As String)
         _pnlContent.CssClass = iValue
      End Set
   End Property
   Public Property Width As Unit
      Get
         Return _pnlContent.Width
      End Get
      Set(ByVal iValue As Unit)
         _pnlContent.Width = iValue
      End Set
   End Property
   Public Property Height As Unit
      Get
         Return _pnlContent.Height
      End Get
      Set(ByVal iValue As Unit)
         _pnlContent.Height = iValue
      End Set
   End Property
   Public Property BackColor As System.Drawing.Color
      Get
         Return _pnlContent.BackColor
      End Get
      Set(ByVal iValue As System.Drawing.Color)
         _pnlContent.BackColor = iValue
      End Set
   End Property
   Public Property BorderWidth As Unit
      Get
         Return _pnlContent.BorderWidth
      End Get
      Set(ByVal iValue As Unit)
         _pnlContent.BorderWidth = iValue
      End Set
   End Property
   Public Property BorderColor As System.Drawing.Color
      Get
         Return _pnlContent.BorderColor
      End Get
      Set(ByVal iValue As System.Drawing.Color)
         _pnlContent.BorderColor = iValue
      End Set
   End Property
   Public Property ForeColor As System.Drawing.Color
      Get
         Return _pnlContent.ForeColor
      End Get
      Set(ByVal iValue As System.Drawing.Color)
         _pnlContent.ForeColor = iValue
      End Set
   End Property
   Public ReadOnly Property Attributes As System.Web.UI.AttributeCollection
      Get
         Return _pnlContent.Attributes
      End Get
   End Property
   Public ReadOnly Property Style As System.Web.UI.CssStyleCollection
      Get
         Return _pnlContent.Style
      End Get
   End Property

#End Region
#Region " PROPERTIES "

   Public ReadOnly Property pPage As BRIGHT_Framework.NWeb.NControls.NPage.Page
      Get
         ' The hosting page must be the framework's Page type for this DirectCast to succeed.
         ' OnInit and both required checks depend on it.
         Return DirectCast(Page, BRIGHT_Framework.NWeb.NControls.NPage.Page)
      End Get
   End Property
   Public Property pEnableAsync As Boolean
      Get
         ' An unset value reads as False, but OnInit replaces it with the page default.
         If Not _enableAsync.HasValue Then Return False
         Return _enableAsync.Value
      End Get
      Set(ByVal iValue As Boolean)
         _enableAsync = iValue
         ' Async mode makes the panel update only on its triggers or an explicit Update call, such
         ' as the one in mRefresh, and stops child postbacks from triggering it. Turning it off
         ' restores always-update behaviour.
         If _enableAsync.Value Then
            UpdateMode = UpdatePanelUpdateMode.Conditional
            ChildrenAsTriggers = False
         Else
            UpdateMode = UpdatePanelUpdateMode.Always
            ChildrenAsTriggers = True
         End If
      End Set
   End Property
   Public Property pVisible As Boolean
      Get
         Return _visible
      End Get
      Set(ByVal iValue As Boolean)
         _visible = iValue
         ' Only the inner panel is hidden, so the UpdatePanel itself keeps rendering; mIsVisible
         ' reads this flag rather than Visible.
         _pnlContent.Visible = _visible
      End Set
   End Property
   ''' <summary>
   ''' Client ID of the inner panel, whose server ID is this panel's ID plus "Content".
   ''' </summary>
   Public ReadOnly Property pContentId As String
      Get
         Return _pnlContent.ClientID
      End Get
   End Property
   Public ReadOnly Property Font As System.Web.UI.WebControls.FontInfo
      Get
         Return _pnlContent.Font
      End Get
   End Property
   Public Property pContentBefore As String
      Get
         Return _pnlContent.ContentBefore
      End Get
      Set(ByVal iValue As String)
         _pnlContent.ContentBefore = iValue
      End Set
   End Property
   Public Property pContentAfter As String
      Get
         Return _pnlContent.ContentAfter
      End Get
      Set(ByVal iValue As String)
         _pnlContent.ContentAfter = iValue
      End Set
   End Property
   Public Property Tooltip As String
      Get
         Return _pnlContent.ToolTip
      End Get
      Set(ByVal iValue As String)
         _pnlContent.ToolTip = iValue
      End Set
   End Property
   Public Property Enabled As Boolean
      Get
         Return _pnlContent.Enabled
      End Get
      Set(ByVal iValue As Boolean)
         _pnlContent.Enabled = iValue
      End Set
   End Property

#End Region
#Region " INNER PROPERTIES "

   Private Class SContent
      Inherits System.Web.UI.WebControls.Panel

      Public ContentBefore As String
      Public ContentAfter As String
      Protected Overrides Sub Render(ByVal iWriter As System.Web.UI.HtmlTextWriter)
         ' Raw strings are written around the panel's own markup without encoding; Nothing writes
         ' nothing.
         If ContentBefore IsNot Nothing Then iWriter.Write(ContentBefore)
         MyBase.Render(iWriter)
         If ContentAfter IsNot Nothing Then iWriter.Write(ContentAfter)
      End Sub

   End Class

#End Region
#Region " ASYNC "

   '------------------------------------------------------------------------------------------------------------------------
   Public Class SEventArgs

      ''' <summary>
      ''' Starts False, so a refresh proceeds unless a Refresh handler cancels it.
      ''' </summary>
      Private _canceled As Boolean

      Public Property pCanceled As Boolean
         Get
            Return _canceled
         End Get
         Set(ByVal iValue As Boolean)
            _canceled = iValue
         End Set
      End Property

   End Class
   '------------------------------------------------------------------------------------------------------------------------
   Protected Overrides Sub AddParsedSubObject(ByVal obj As Object)
      ' Routes children parsed from markup into the inner panel through the shadowing Controls
      ' property.
      Me.Controls.Add(obj)
   End Sub
   '------------------------------------------------------------------------------------------------------------------------
   Protected Overrides Sub OnInit(ByVal e As EventArgs)

      ' Adopts the page's async setting only when none was given.
      If Not _enableAsync.HasValue Then pEnableAsync = pPage.pEnableAsync
      _pnlContent.ID = Me.ID & "Content"
      ContentTemplateContainer.Controls.Add(_pnlContent)

      ' When the page reports its Init or PreRender stage already done, the handler is called
      ' directly instead of subscribing to an event that has passed.
      If Not pPage.pIsInitializedYN Then
         AddHandler pPage.Init, AddressOf OnInitPage
      Else
         OnInitPage()
      End If
      If Not pPage.pIsPreRenderedYN Then
         AddHandler pPage.PreRender, AddressOf OnPreRenderPage
      Else
         OnPreRenderPage()
      End If

      MyBase.OnInit(e)

   End Sub
   '------------------------------------------------------------------------------------------------------------------------
   Protected Overridable Sub OnInitPage()

      ' The state flag keeps Init to one raise per cycle, whether OnInitPage is reached from the
      ' page event, OnInit or mRefresh.
      If Not _stateInit Then
         _stateInit = True
         If mIsInitRequired() Then RaiseEvent Init(Me, Nothing)
      End If

   End Sub
   '------------------------------------------------------------------------------------------------------------------------
   Protected Overrides Sub OnPreRender(ByVal e As System.EventArgs)

      '... continue pre render sequence...
      MyBase.OnPreRender(e)

   End Sub
   '------------------------------------------------------------------------------------------------------------------------
   Protected Overridable Sub OnPreRenderPage()

      ' The same one-shot guard for PreRender. mRefresh clears it so that the page's PreRender
      ' handler can raise the event again.
      If Not _statePreRender Then
         _statePreRender = True
         If mIsPreRenderRequired() Then RaiseEvent PreRender(Me, Nothing)
      End If

   End Sub
   '------------------------------------------------------------------------------------------------------------------------
   Protected Overrides Sub Render(ByVal writer As System.Web.UI.HtmlTextWriter)

      '... continue render sequence...
      MyBase.Render(writer)

   End Sub
   '------------------------------------------------------------------------------------------------------------------------
   Public Overridable Sub mRefresh(Optional ByVal iExecuteInit As Boolean = True)

      '... fire refresh
      Dim lEventArgs As New SEventArgs
      ' All handlers share one args object, so a single cancellation skips the whole refresh,
      ' nested panels included.
      RaiseEvent Refresh(Me, lEventArgs)

      '... check if canceled, if not continue
      If Not lEventArgs.pCanceled Then
         ' Clearing the state flags and setting _refresh makes the next checks return True. Init
         ' is then raised at once when iExecuteInit is set, and PreRender on the next
         ' OnPreRenderPage call.
         If iExecuteInit Then _stateInit = False
         _statePreRender = False
         _refresh = True
         If iExecuteInit Then OnInitPage()

         '... is refreshing required ?
         If UpdateMode = UpdatePanelUpdateMode.Conditional Then Update()

         '... refresh child conditional panels if more than one panel is created as child of the panel
         For Each lChildPanel In mGetChilds()
            ' mGetChilds returns only the nearest nested panels, and each of them cascades further
            ' itself. Each nested panel raises its own Refresh, so its handler can stop that
            ' subtree.
            lChildPanel.mRefresh(iExecuteInit)
         Next
      End If

   End Sub
   '------------------------------------------------------------------------------------------------------------------------
   Public Function mIsInitRequired() As Boolean Implements IAsync.mIsInitRequired

      Dim lRequired As Boolean = False
      ' The checks run in order and stop at the first reason found, so the stored flags are tested
      ' before any tree walk.
      If Not lRequired AndAlso _initRequired Then lRequired = True
      If Not lRequired AndAlso _refresh Then lRequired = True
      If Not lRequired AndAlso pPage.mIsInitRequired Then lRequired = True

      '... this panel event trigged the initialization?
      If Not lRequired Then
         ' Climbs from the control that caused the postback to its nearest enclosing Panel, which
         ' is the control itself if it is one. A postback inside a nested panel therefore belongs
         ' to that panel, not to this one.
         Dim lControl As Control = DirectCast(Page, BRIGHT_Framework.NWeb.NControls.NPage.Page).mGetPostbackControl
         While lControl IsNot Nothing
            If TypeOf lControl Is Panel Then Exit While
            lControl = lControl.Parent
         End While
         If lControl Is Me Then lRequired = True
      End If

      '... check if any hierarchical async parent forces initialization
      If Not lRequired Then
         ' Walks up the ancestors, skipping those that do not implement IAsync, and stops at the
         ' first one whose own check is True. Reaching the root leaves Nothing, meaning no
         ' ancestor forces init.
         Dim lAsyncControl As Control = Me.Parent
         While lAsyncControl IsNot Nothing
            If Not TypeOf lAsyncControl Is IAsync Then
               lAsyncControl = lAsyncControl.Parent
            Else
               If DirectCast(lAsyncControl, IAsync).mIsInitRequired Then Exit While
               lAsyncControl = lAsyncControl.Parent
            End If
         End While
         If lAsyncControl IsNot Nothing Then lRequired = True
      End If

      ' Stored so that later calls return True without repeating the walks.
      _initRequired = lRequired
      Return lRequired

   End Function
   '------------------------------------------------------------------------------------------------------------------------
   Public Function mIsPreRenderRequired() As Boolean Implements IAsync.mIsPreRenderRequired

      Dim lRequired As Boolean = False
      If Not lRequired AndAlso _preRenderRequired Then lRequired = True
      If Not lRequired AndAlso _refresh Then lRequired = True
      ' Unlike the init check, this one tolerates a missing page and ignores which control posted
      ' back.
      If Not lRequired AndAlso Not pPage Is Nothing AndAlso pPage.mIsPreRenderRequired Then lRequired = True

      '... check if any hierarchical async parent forces pre render
      If Not lRequired Then
         Dim lAsyncControl As Control = Me.Parent
         While lAsyncControl IsNot Nothing
            If Not TypeOf lAsyncControl Is IAsync Then
               lAsyncControl = lAsyncControl.Parent
            Else
               If DirectCast(lAsyncControl, IAsync).mIsPreRenderRequired Then Exit While
               lAsyncControl = lAsyncControl.Parent
            End If
         End While
         If lAsyncControl IsNot Nothing Then lRequired = True
      End If

      _preRenderRequired = lRequired
      Return lRequired

   End Function
   '------------------------------------------------------------------------------------------------------------------------
   Public Function mIsVisible() As Boolean

      ' The result is True only if this control and every ancestor are visible. Panels of this
      ' type answer with pVisible, others with Visible, and the loop stops at the first hidden
      ' one.
      Dim lIsVisible As Boolean = True
      Dim lControl As Control = Me
      While lIsVisible AndAlso lControl IsNot Nothing
         If TypeOf lControl Is Panel Then
            lIsVisible = DirectCast(lControl, Panel).pVisible
         Else
            lIsVisible = lControl.Visible
         End If
         lControl = lControl.Parent
      End While

      Return lIsVisible

   End Function
   '------------------------------------------------------------------------------------------------------------------------
   Private Function mGetChilds(Optional ByVal iControl As Control = Nothing) As IList(Of Panel)

      Dim lList As New List(Of Panel)
      ' Called without an argument, it starts at this panel and walks its real child controls,
      ' reaching the inner panel through the content template container.
      Dim lControl As Control = If(iControl Is Nothing, Me, iControl)
      For Each lChildControl In lControl.Controls
         ' A nested panel is collected but not descended into; other controls, including the inner
         ' content panel, are searched recursively.
         If TypeOf lChildControl Is Panel Then
            lList.Add(lChildControl)
         Else
            lList.AddRange(mGetChilds(lChildControl).ToArray)
         End If
      Next

      Return lList

   End Function
   '------------------------------------------------------------------------------------------------------------------------

#End Region

End Class
End Namespace
#End Region
