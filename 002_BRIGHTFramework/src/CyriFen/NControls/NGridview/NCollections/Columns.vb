' Holds the columns of a Gridview, keeps a reference to the owning grid, and serves the lookups
' the grid needs: finding the column behind a sort member, and listing visible or summary-enabled
' columns. Only the Add overload sets each column's pCollection back-reference; columns added
' through other List methods such as Insert keep whatever pCollection they had.
Imports System.Linq.Expressions
Imports BRIGHT_Framework.NControls.NGridview.NModels

Namespace BRIGHT_Framework.NControls.NGridview.NCollections
    Public Class Columns
        Inherits List(Of BRIGHT_Framework.NControls.NGridview.NModels.Column)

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
        ''' Adds a column to the gridview
        ''' </summary>
        ''' <param name="iColunn"></param>
        ''' <remarks></remarks>
        Public Overloads Sub Add(iColunn As Column)
            iColunn.pCollection = Me
            MyBase.Add(iColunn)
        End Sub

        ''' <summary>
        ''' Get the first column that it's OrderBy member matches iMember
        ''' </summary>
        ''' <param name="iMember"></param>
        ''' <remarks></remarks>
        Protected Friend Function mGetOrderByMember(ByVal iMember As String) As BRIGHT_Framework.NControls.NGridview.NModels.Column
            ' Searches in three tiers and returns the first hit. First, a column whose
            ' pRecordOrderByMember equals iMember. Next, a column with no order-by member whose
            ' pRecordVisibleMember equals iMember. Last, a column with neither member set whose ID
            ' equals iMember. Example: iMember "Name" matches a plain column with ID "Name" only
            ' if no column claims "Name" by either member. A Nothing iMember returns Nothing.
            mGetOrderByMember = Nothing

            If (iMember IsNot Nothing) Then
                mGetOrderByMember = (From q As BRIGHT_Framework.NControls.NGridview.NModels.Column In Me Where q.pRecordOrderByMember = iMember Select q).FirstOrDefault
                If (mGetOrderByMember Is Nothing) Then
                    mGetOrderByMember = (From q As BRIGHT_Framework.NControls.NGridview.NModels.Column In Me Where q.pRecordVisibleMember = iMember And q.pRecordOrderByMember Is Nothing Select q).FirstOrDefault
                End If
                If (mGetOrderByMember Is Nothing) Then
                    mGetOrderByMember = (From q As BRIGHT_Framework.NControls.NGridview.NModels.Column In Me Where q.ID = iMember And q.pRecordOrderByMember Is Nothing And q.pRecordVisibleMember Is Nothing Select q).FirstOrDefault
                End If
            End If
        End Function

        Protected Friend Function mGetVisible() As IList(Of Column)
            ' Returns a new list, so later changes to the collection or to pVisibleYN are not
            ' reflected in it.
            Return (From q As Column In Me Where q.pVisibleYN Select q).ToList
        End Function

        Protected Friend Function mGetSummaryMembers() As IList(Of Column)
            Return (From q As Column In Me Where q.pSummaryEnabledYN Select q).ToList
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

        ''' <summary>
        ''' Number of columns that are visible to the user
        ''' </summary>
        Public ReadOnly Property pCountVisible As Integer
            Get
                ' Recounted on every read, so the result follows the columns' current pVisibleYN
                ' values.
                Return (From q As Column In Me Where q.pVisibleYN Select q).Count
            End Get
        End Property

    End Class
End Namespace
