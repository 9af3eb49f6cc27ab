' Shows a hierarchy of HerarchieItem controls built from one root item in a scrollable panel and
' reports which item the user picks. mSet and mReset only replace the root and clear
' _itemInitialized, and the next paint rebuilds the children. The rebuild re-adds the items the
' root returns, wires their Click to hOnClick and disposes the controls that were dropped. A click
' stores the item's key as the selection, raises eSelect and repaints.
Imports System.Drawing
Imports BRIGHT_Framework.NWindows.NControls.NHerarchie

Namespace BRIGHT_Framework.NWindows.NControls
    Public Class Herarchie
        Inherits Panel

        ''' <summary>
        ''' Root item; its mGetItems supplies the controls shown after each rebuild.
        ''' </summary>
        Private _item As NHerarchie.HerarchieItem
        ''' <summary>
        ''' False marks the child controls as stale, so the next OnPaint rebuilds them.
        ''' </summary>
        Private _itemInitialized As Boolean
        Private _itemHeight As Integer = 100
        Private _itemWidth As Integer = 150
        Private _selected As Object
        Public Event eSelect(ByVal iSender As Object, ByVal iEventArgs As EventArgs)

        Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
            AutoScroll = True
            If _itemInitialized = False Then
                _itemInitialized = True
                ' Snapshot the current children before clearing, so that those not re-added can be
                ' unhooked and disposed afterwards; with no children the array is simply empty.
                Dim oldControls(Controls.Count - 1) As Control
                Controls.CopyTo(oldControls, 0)
                Controls.Clear()
                If _item IsNot Nothing Then
                    For Each item As HerarchieItem In _item.mGetItems
                        item.mInitItem()
                        AddHandler item.Click, AddressOf hOnClick
                        Controls.Add(item)
                    Next
                    ' Centres the root in the view, e.g. a root at Left 400 in a 300-wide panel
                    ' gives a scroll X of 250.
                    AutoScrollPosition = New Point(_item.Left - Width / 2, _item.Top - Height / 2)
                End If
                For Each old As Control In oldControls
                    If Not Controls.Contains(old) Then
                        If TypeOf old Is HerarchieItem Then RemoveHandler DirectCast(old, HerarchieItem).Click, AddressOf hOnClick
                        old.Dispose()
                    End If
                Next
            End If
            MyBase.OnPaint(e)
        End Sub

        Protected Sub hOnClick(ByVal iSender As Object, ByVal iEventArgs As EventArgs)
            If TypeOf (iSender) Is HerarchieItem Then
                Dim item As HerarchieItem = CType(iSender, HerarchieItem)
                _selected = item.pKey
                RaiseEvent eSelect(iSender, iEventArgs)
                Refresh()
            End If
        End Sub

        Public Function mSet(ByVal iKey As Object, ByVal iText As String) As HerarchieItem
            ' Only marks the view stale; the controls are rebuilt on the next paint.
            _itemInitialized = False
            _item = New HerarchieItem(Me, iKey, iText)
            mSet = _item
            _selected = iKey
        End Function

        Public Sub mReset()
            _itemInitialized = False
            _item = Nothing
            _selected = Nothing
            Refresh()
        End Sub

        Public Property pItemHeight As Integer
            Get
                pItemHeight = _itemHeight
            End Get
            Set(ByVal iValue As Integer)
                _itemHeight = iValue
            End Set
        End Property

        Public Property pItemWidth As Integer
            Get
                pItemWidth = _itemWidth
            End Get
            Set(ByVal iValue As Integer)
                _itemWidth = iValue
            End Set
        End Property

        Public Property pSelected As Object
            Get
                pSelected = _selected
            End Get
            Set(ByVal iValue As Object)
                _selected = iValue
            End Set
        End Property

    End Class
End Namespace
