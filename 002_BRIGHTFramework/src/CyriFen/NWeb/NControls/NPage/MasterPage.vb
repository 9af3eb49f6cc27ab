' Base master page that can list every control beneath it and find the page's ScriptManager.
' mGetControls walks the control tree depth-first, listing each container before its children.
' mGetScriptManager takes the first ScriptManager from that list and caches it for later calls.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace BRIGHT_Framework.NWeb.NControls.NPage

    Public Class MasterPage
        Inherits System.Web.UI.MasterPage

        Private _scmDefault As ScriptManager

#Region " Method "

        ''' <summary>
        ''' Recursive; with no argument it starts from this master page. Example: a master holding
        ''' one panel that contains a label returns master, panel, label.
        ''' </summary>
        Protected Friend Function mGetControls(Optional ByVal iControl As Control = Nothing) As IList(Of Control)
            Dim controls As New List(Of Control)
            Dim container As Control = iControl
            If container Is Nothing Then
                container = Me
            End If
            controls.Add(container)
            For Each item As Object In container.Controls
                controls.AddRange(mGetControls(item))
            Next
            Return controls
        End Function

        Private Function mGetScriptManager() As ScriptManager
            ' The result is cached only once it is found; a Nothing result repeats the full walk
            ' on every call.
            If _scmDefault Is Nothing Then
                _scmDefault = ( _
                    From t As Control In mGetControls()
                    Where TypeOf t Is ScriptManager
                    Select DirectCast(t, ScriptManager) _
                    ).FirstOrDefault
            End If
            Return _scmDefault
        End Function

#End Region ' Method

#Region " Property "

        Protected Friend ReadOnly Property pPage As Page
            Get
                Return DirectCast(Page, Page)
            End Get
        End Property

        Protected Friend ReadOnly Property pClientScript As NRender.ClientScript
            Get
                Return pPage.pClientScript
            End Get
        End Property

        Protected Friend ReadOnly Property pScriptManager As ScriptManager
            Get
                Return mGetScriptManager()
            End Get
        End Property

#End Region ' Property

    End Class

End Namespace
