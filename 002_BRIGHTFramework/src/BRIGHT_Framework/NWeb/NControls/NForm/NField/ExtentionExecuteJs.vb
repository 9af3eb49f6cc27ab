Imports System.ComponentModel
Imports System.Web.UI

Namespace BRIGHT_Framework.NWeb.NControls.NForm.NField
    ''' <summary>
    ''' ParseChildren(True) makes inner markup set properties such as Script and
    ''' pTargetControlGroups instead of becoming child controls.
    ''' </summary>
    <ParseChildren(True)>
    <PersistChildren(False)>
    Public Class ExtentionExecuteJs
        Inherits FieldExtention

        Private _javascript As String
        Private _javascriptMethodName As String
        Private _eventName As String

        ''' <summary>
        ''' The group collection is created over a plain holder Control, which OnInit adds to this
        ''' control's children.
        ''' </summary>
        Private _targetControlGroupCollection As ControlCollection(Of ReferenceControlGroup)
        Private _targetControlGroupControl As Control

        Public Sub New()
            ' Eight hex characters from a new Guid, behind an underscore so the name never starts
            ' with a digit. For example, "_3f9a1c2b" is unique per instance.
            _javascriptMethodName = "_" + Guid.NewGuid.ToString("N").Substring(0, 8)
            ' Defaults to "blur" unless pEventName is set.
            _eventName = "blur"
            _targetControlGroupControl = New Control()
            _targetControlGroupCollection = New ControlCollection(Of ReferenceControlGroup)(_targetControlGroupControl)
        End Sub

#Region "Core"
        Protected Overrides Sub OnInit(ByVal e As System.EventArgs)
            mInitRoot()
            Me.Controls.Add(_targetControlGroupControl)
            MyBase.OnInit(e)
        End Sub

        ''' <summary>
        ''' Target references are resolved at load, after init has placed the holder in the tree.
        ''' Any reference that does not resolve throws, naming its id and group index.
        ''' </summary>
        Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
            mLoadTargetControls()
            MyBase.OnLoad(e)
        End Sub

        Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
            mUpdateAttributes()
            mUpdateContent()
            MyBase.OnPreRender(e)
        End Sub
#End Region

#Region "Methods Init"
        Private Sub mInitRoot()
            MyBase.pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldExtentionExecuteJs.css", False)
            MyBase.pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldExtentionExecuteJs.js", False)
        End Sub
#End Region

#Region "Methods Load"
        Private Sub mLoadTargetControls()
            ' Ensures child controls exist before the references are resolved.
            Me.EnsureChildControls()
            Dim aIndex As Integer = 0
            For Each aGroup As ReferenceControlGroup In pTargetControlGroups
                For Each aControlReference As ReferenceControl In aGroup.pTargetControls
                    Dim aControl As Control = aControlReference.pTargetControl
                    If aControl Is Nothing Then Throw New Exception(String.Format("Control '{0}' ({1}) not found.", aControlReference.pTargetControlID, aIndex))

                    ' aIndex grows by one per group, so one Add is enough to create the observable
                    ' group with that index. Markup group i therefore fills observable group i.
                    If Not pObservableFields.Skip(aIndex).Any Then
                        pObservableFields.Add(New List(Of Control))
                    End If
                    ' A control already in the group is not added twice.
                    If Not pObservableFields.Skip(aIndex).First.Contains(aControl) Then
                        pObservableFields.Skip(aIndex).First.Add(aControlReference.pTargetControl)
                    End If
                Next
                ' The index counts groups, not controls, so the number in the error message is the
                ' group position.
                aIndex += 1
            Next
        End Sub
#End Region

#Region "Methods Pre-Render"
        Private Sub mUpdateAttributes()
            If Me.Attributes("bs-class") Is Nothing Then Me.Attributes.Add("bs-class", "FieldExtentionExecuteJs")
            ' These attributes name the generated function and the DOM event it is bound to.
            Me.Attributes.Add("bs-settings-javascript-method", _javascriptMethodName)
            Me.Attributes.Add("bs-settings-javascript-event", _eventName)
        End Sub

        Private Sub mUpdateContent()
            ' Wraps the user script in a named function. For example, Script "alert(1)" becomes
            ' "function _3f9a1c2b() { alert(1) };". It is registered under the method name as key,
            ' with script tags added.
            Dim aScript As String = "function " + _javascriptMethodName + "() { " + _javascript + " };"
            ScriptManager.RegisterStartupScript(Me, Me.GetType, _javascriptMethodName, aScript, True)
        End Sub
#End Region

#Region "Properties"
        ''' <summary>
        ''' Script and pJavascript share _javascript; only Script is shown in the designer.
        ''' </summary>
        <Browsable(True)>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        <PersistenceMode(PersistenceMode.InnerProperty)>
        Public Property Script() As String
            Set(ByVal iValue As String)
                _javascript = iValue
            End Set
            Get
                Return _javascript
            End Get
        End Property

        <Browsable(False)>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        <PersistenceMode(PersistenceMode.InnerProperty)>
        Public Property pJavascript() As String
            Set(ByVal iValue As String)
                _javascript = iValue
            End Set
            Get
                Return _javascript
            End Get
        End Property

        Public Property pEventName() As String
            Set(ByVal iValue As String)
                _eventName = iValue
            End Set
            Get
                Return _eventName
            End Get
        End Property

        ''' <summary>
        ''' Never empty, since the field has no user value of its own.
        ''' </summary>
        Public Overrides ReadOnly Property pIsEmpty() As Boolean
            Get
                Return False
            End Get
        End Property

        '#########################################################
        '## ObservedFields
        '#########################################################
        <Browsable(True)>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        <PersistenceMode(PersistenceMode.InnerProperty)>
        Public ReadOnly Property pTargetControlGroups() As ControlCollection(Of ReferenceControlGroup)
            Get
                ' Groups declared in markup; mLoadTargetControls turns each one into one
                ' observable group, in order.
                Return _targetControlGroupCollection
            End Get
        End Property
        '#########################################################
#End Region
    End Class
End Namespace
