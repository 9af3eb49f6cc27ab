' Holds a Gridview's groups and its owning grid. Add sets each group's pCollection back-reference,
' which insertion through other List methods skips, and mGetVisible returns a new list of the
' groups whose pVisibleYN is True.
Imports BRIGHT_Framework.NControls.NGridview.NModels

Namespace BRIGHT_Framework.NControls.NGridview.NCollections
    Public Class Groups
        Inherits List(Of BRIGHT_Framework.NControls.NGridview.NModels.Group)

#Region "Properties"
        Private _gridview As Gridview
#End Region

#Region "Objects"
#End Region

        Public Sub New()

        End Sub

        Public Sub New(ByVal iGridview As Gridview)
            _gridview = iGridview
        End Sub

        ''' <summary>
        ''' Adds a group to the gridview
        ''' </summary>
        ''' <param name="iGroup"></param>
        ''' <remarks></remarks>
        Public Overloads Sub Add(iGroup As Group)
            ' The back-reference is set before insertion, so the group already points to this
            ' collection once it is in the list.
            iGroup.pCollection = Me
            MyBase.Add(iGroup)
        End Sub

        Protected Friend Function mGetVisible() As IList(Of Group)
            Return (From q As Group In Me Where q.pVisibleYN Select q).ToList
        End Function

        ''' <summary>
        ''' Returns the gridview owner
        ''' </summary>
        Public Property pGridview As Gridview
            Get
                Return _gridview
            End Get
            Set(value As Gridview)
                _gridview = value
            End Set
        End Property

    End Class
End Namespace
