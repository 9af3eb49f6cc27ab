' Paints an image, looked up through Images.mGet from the pImage value, scaled to fit the control
' while keeping its aspect ratio and centred. OnPaint draws it before the base paint runs.
' Changing pImage repaints at once.
Imports BRIGHT_Framework.NImages
Imports BRIGHT_Framework_Lib_Log

Namespace BRIGHT_Framework.NWindows.NControls

Public Class Image

    Private _image As Images.EImages
    Private _backcolorSet As Boolean
    Private _transparent As Boolean = True

    Protected Overrides Sub OnPaint(pEventArgs As PaintEventArgs)
        mDrawImage(pEventArgs.Graphics)
        MyBase.OnPaint(pEventArgs)
    End Sub

    Private Sub mDrawImage(ByVal iGraphics As Graphics)
        Dim oImage As System.Drawing.Image

        oImage = Images.mGet(_image)

        If Not oImage Is Nothing Then
            ' This assignment goes through the overridden BackColor setter, which also sets
            ' _backcolorSet, so the parent's colour is copied only on the first paint that finds
            ' an image.
            If Not _backcolorSet Then BackColor = Parent.BackColor

            Dim oSize As Integer
            Dim oSize2 As Integer
            Dim oRect As Rectangle
            Dim oSizeNew As Size
            Dim oIA As Imaging.ImageAttributes

            ' The image is fitted into the client area less 2 pixels, starting at offset 1,1.
            oSize = Width - 2
            oSize2 = Height - 2
            oRect = New Rectangle(1, 1, oImage.Width, oImage.Height)
            oSizeNew = mGetSize(oImage.Width, oImage.Height, oSize, oSize2)
            oRect.Width = oSizeNew.Width
            oRect.Height = oSizeNew.Height
            ' Centring in the spare space replaces the offset of 1: with a 98-pixel area and a
            ' 60-pixel scaled width, X = 19.
            If oSize > oRect.Width Then oRect.X = CInt((oSize - oRect.Width) / 2)
            If oSize2 > oRect.Height Then oRect.Y = CInt((oSize2 - oRect.Height) / 2)
            oIA = New Imaging.ImageAttributes()
            If _transparent Then oIA.SetColorKey(Color.Transparent, Color.Transparent)
            iGraphics.DrawImage(oImage, oRect, 0, 0, oImage.Width, oImage.Height, GraphicsUnit.Pixel, oIA)
            oIA.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Scales to the target width first, then shrinks both sides if the height is too tall. 100x200
    ''' into 98x98 becomes 98x196, then 49x98. Small images are enlarged. A zero width keeps the
    ''' original size, and on an exception the size reached so far is returned.
    ''' </summary>
    Private Function mGetSize(ByVal iOrgWidth As Integer, ByVal iOrgHeight As Integer,
                              ByVal iDesWidth As Integer, ByVal iDesHeight As Integer) As Size
        Dim oSize As Size
        Dim oRatio As Decimal
        Dim oRatio2 As Decimal

        oSize = New Size(iOrgWidth, iOrgHeight)
        Try
            If iOrgWidth > 0 Then
                oRatio = New Decimal(iDesWidth) / New Decimal(iOrgWidth)
                oSize.Width = iDesWidth
                oSize.Height = CInt(New Decimal(iOrgHeight) * oRatio)
            End If

            If oSize.Height > 0 Then
                oRatio2 = New Decimal(iDesHeight) / New Decimal(oSize.Height)

                If oRatio2 < 1 Then
                    oSize.Height = iDesHeight
                    oSize.Width = CInt(New Decimal(oSize.Width) * oRatio2)
                End If
            End If

        Catch ex As Exception
            Log.mWrite(NEnums.EState.Error, ex)

        End Try

        mGetSize = oSize
    End Function

    Public Sub New()
        MyBase.New()
    End Sub

    Public Property pImage As Images.EImages
        Get
            Return _image
        End Get
        Set(value As Images.EImages)
            _image = value
            Refresh()
        End Set
    End Property

    Public Overrides Property BackColor As System.Drawing.Color
        Set(value As System.Drawing.Color)
            MyBase.BackColor = value
            _backcolorSet = True
        End Set
        Get
            Return MyBase.BackColor
        End Get
    End Property

    Public Property pTransparent As Boolean
        Get
            Return _transparent
        End Get
        Set(value As Boolean)
            ' No repaint here, so the change shows on the next paint.
            _transparent = value
        End Set
    End Property
End Class

End Namespace
