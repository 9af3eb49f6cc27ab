' Keeps a grid's columns as a list, gives every non-null column added through this class a link
' back to the list, and records the call stack of the latest such Add.
Imports BRIGHT_Framework.NWindows.NControls.NGridview.NModels
Imports BRIGHT_Framework.NTools.NApplication

Namespace BRIGHT_Framework.NWindows.NControls.NGridview.NCollections

Public Class Columns
    Inherits List(Of BRIGHT_Framework.NWindows.NControls.NGridview.NModels.Column)

#Region "Variables"

    'Gridview
    Private _gridview As Gridview

    'Add
    Private _stackAdd As String

#End Region

#Region "Constructors"

    Public Sub New()

        Call MyBase.New()

    End Sub

    Public Sub New(iGridview As Gridview)

        'Call constructors
        Call MyBase.New()

        'Set variables
        Me._gridview = iGridview

    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Shadows rather than overrides, so Add calls made through a List(Of Column) reference skip
    ''' the back-link and the stack capture.
    ''' </summary>
    Public Shadows Sub Add(iColumn As Column)

        'Set variables
        Me._stackAdd = Stack.mGetStack()

        ' A Nothing column is still stored in the list; it only skips the back-link.
        If Not iColumn Is Nothing Then

            iColumn.pCollection = Me

        End If

        Call MyBase.Add(iColumn)

    End Sub

#End Region

#Region "Properties"

#Region "Protected Friend"

    Protected Friend Property pGridview() As Gridview

        Get
            Return Me._gridview
        End Get

        Set(ByVal iValue As Gridview)
            Me._gridview = iValue

        End Set

    End Property

    ''' <summary>
    ''' Holds only the stack from the most recent Add, and stays Nothing until Add has run once.
    ''' </summary>
    Protected Friend ReadOnly Property pStackAdd() As String

        Get
            Return Me._stackAdd
        End Get

    End Property

#End Region

#End Region

End Class

End Namespace
