Imports PdfSharp.Drawing

Namespace BRIGHT_Framework.NControls.NBase.NModels
''' <summary>
''' Holds an optional left and top offset as nullable Decimals, where Nothing means the coordinate
''' is unset, and exposes them as a PointF through pPointF.
''' </summary>
Public Class Position

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Either argument may be Nothing and is stored as given, with no range check.
    ''' </summary>
    Public Sub New(ByVal iLeft As Decimal?, ByVal iTop As Decimal?)
        _left = iLeft
        _top = iTop
    End Sub


    Private _left As Decimal?
    Private _top As Decimal?

    Public Property pLeft() As Decimal?
        Get
            Return _left
        End Get
        Set(ByVal value As Decimal?)
            _left = value
        End Set
    End Property

    Public Property pTop() As Decimal?
        Get
            Return _top
        End Get
        Set(ByVal value As Decimal?)
            _top = value
        End Set
    End Property

    Public ReadOnly Property pPointF() As PointF
        Get
            ' A new PointF is built on each read, so later changes to pLeft or pTop show up next
            ' time; for example, left 12.5 and top Nothing give (12.5, 0).
            Return ToPoint(Me)
        End Get
    End Property

    ''' <summary>
    ''' A missing coordinate becomes 0.
    ''' </summary>
    Private Function ToPoint(ByVal iPosition As Position) As PointF
        ' A new PointF starts at (0, 0), so a skipped branch below leaves that coordinate at zero.
        Dim oPointF As New PointF

        If iPosition.pLeft.HasValue Then
            oPointF.X = CSng(iPosition.pLeft.Value)
        End If

        If iPosition.pTop.HasValue Then
            oPointF.Y = CSng(iPosition.pTop.Value)
        End If

        Return oPointF
    End Function
End Class

''' <summary>
''' Holds an optional width and height as nullable Decimals and converts them implicitly to and from
''' SizeF and PdfSharp's XSize.
''' </summary>
Public Class Size

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Either argument may be Nothing, and negative values are accepted.
    ''' </summary>
    Public Sub New(ByVal iWidth As Decimal?, ByVal iHeight As Decimal?)
        _width = iWidth
        _height = iHeight
    End Sub

    ''' <summary>
    ''' A null width or height becomes 0, and Decimal precision is reduced to Single.
    ''' </summary>
    Public Shared Widening Operator CType(ByVal iSize As Size) As SizeF
        ' A SizeF created with New starts at (0, 0), which is where a null dimension gets its
        ' zero.
        Dim oSizeF As New SizeF

        If iSize.pWidth.HasValue Then
            oSizeF.Width = CSng(iSize.pWidth.Value)
        End If

        If iSize.pHeight.HasValue Then
            oSizeF.Height = CSng(iSize.pHeight.Value)
        End If

        Return oSizeF
    End Operator

    Public Shared Widening Operator CType(ByVal iSizeF As SizeF) As Size
        ' A Size(10, Nothing) converted to SizeF gives (10, 0), and converting that back gives
        ' width 10 and height 0, so Nothing does not survive the round trip.
        Dim oSize As New Size

        ' Only an all-zero SizeF counts as empty and leaves both values Nothing, so 0 by 0 does
        ' not round-trip. Any other SizeF sets both values.
        If iSizeF.IsEmpty = False Then
            oSize.pHeight = CDec(iSizeF.Height)
            oSize.pWidth = CDec(iSizeF.Width)
        End If

        Return oSize
    End Operator

    Public Shared Widening Operator CType(ByVal iSize As Size) As XSize
        ' As with SizeF, a null width or height stays 0, and each Decimal is widened to Double.
        Dim oXSize As New XSize

        If iSize.pWidth.HasValue Then
            oXSize.Width = CDbl(iSize.pWidth.Value)
        End If

        If iSize.pHeight.HasValue Then
            oXSize.Height = CDbl(iSize.pHeight.Value)
        End If

        Return oXSize
    End Operator

    ''' <summary>
    ''' Both values are set only when XSize.IsEmpty is False. CDec throws OverflowException for NaN
    ''' or infinite values.
    ''' </summary>
    Public Shared Widening Operator CType(ByVal iXSize As XSize) As Size
        Dim oSize As New Size

        If iXSize.IsEmpty = False Then
            oSize.pHeight = CDec(iXSize.Height)
            oSize.pWidth = CDec(iXSize.Width)
        End If

        Return oSize
    End Operator

    Private _width As Decimal?
    Private _height As Decimal?

    Public Property pHeight() As Decimal?
        Get
            Return _height
        End Get
        Set(ByVal value As Decimal?)
            _height = value
        End Set
    End Property

    Public Property pWidth() As Decimal?
        Get
            Return _width
        End Get
        Set(ByVal value As Decimal?)
            _width = value
        End Set
    End Property

    Public ReadOnly Property pSizeF() As SizeF
        Get
            ' Goes through the widening operator to SizeF above, so it returns a fresh value on
            ' each read.
            Return CType(Me, SizeF)
        End Get
    End Property

End Class
End Namespace
