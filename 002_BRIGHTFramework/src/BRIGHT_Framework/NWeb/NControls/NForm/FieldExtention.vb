Imports System.Collections
Imports System.Web.UI

Namespace BRIGHT_Framework.NWeb.NControls.NForm
    ''' <summary>
    ''' Base for hidden form fields that only carry settings for client script. Its main payload is
    ''' the groups of observed controls, whose client ids it renders into an attribute.
    ''' </summary>
    Public MustInherit Class FieldExtention
        Inherits Field

        ''' <summary>
        ''' Each inner list is one group. Groups are written out in list order, so a group's
        ''' position is part of the rendered value.
        ''' </summary>
        Private _observableFields As IList(Of IList(Of Control)) = New List(Of IList(Of Control))

#Region "Core"
        Protected Overrides Sub OnInit(ByVal e As System.EventArgs)
            mInitRoot()
            MyBase.OnInit(e)
        End Sub

        Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
            mUpdateAttributes()
            mUpdateRoot()
            MyBase.OnPreRender(e)
        End Sub
#End Region

#Region "Focus"
        ''' <summary>
        ''' There is no focus target, since the element is hidden.
        ''' </summary>
        Protected Overrides Function mGetFocusControl() As Control
            Return Nothing
        End Function
#End Region

#Region "Methods Init"
        Private Sub mInitRoot()
            MyBase.pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldExtention.css", False)
            MyBase.pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldExtention.js", False)
        End Sub
#End Region

#Region "Methods Pre-Render"
        Private Sub mUpdateAttributes()
            If Me.Attributes("bs-class") Is Nothing Then Me.Attributes.Add("bs-class", "FieldExtention")

            ' Ids inside a group are joined by commas and groups by semicolons. For example,
            ' groups [a, b] and [c] render as "a,b;c", and no groups render as an empty string.
            Dim aObservableFields As IList(Of String) = _observableFields.Select(Function(x As IList(Of Control)) As String
                                                                                     Return String.Join(",", x.Select(Function(q As Control) If(TypeOf q Is Field, CType(q, Field).ClientID, q.ClientID)).ToArray)
                                                                                 End Function).ToList
            Me.Attributes.Add("bs-settings-observablefields", String.Join(";", aObservableFields.ToArray))

            ' Hidden because it carries only attributes for script, not visible content.
            Me.Style.Add("display", "none")
        End Sub

        Private Sub mUpdateRoot()
            Me.CssClass = "sFieldExtentionGeneral"
        End Sub
#End Region

#Region "Properties"
        ''' <summary>
        ''' The property is read-only, but the list itself is mutable. Subclasses fill it before
        ''' pre-render, for example during load.
        ''' </summary>
        Public ReadOnly Property pObservableFields() As IList(Of IList(Of Control))
            Get
                Return _observableFields
            End Get
        End Property
#End Region
    End Class
End Namespace
