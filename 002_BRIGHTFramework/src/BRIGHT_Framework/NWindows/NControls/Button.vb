' Owner-drawn push button that paints its own gradient face, optional image, caption, border and
' shadow, and turns mouse clicks and the Enter key into its own Click event. OnPaint draws the
' layers in a fixed order, each sized from the same padding, border and shadow widths, and darker
' colours are chosen while _hasFocus is set. Clicks are queued with BeginInvoke and then raised
' inside the owning NForms.Form's wait state, with failures shown to the user and logged.
' _hasFocus is changed by the focus, mouse and global filter handlers alike, so any of them can
' change how the next paint looks.
Imports System.Drawing.Imaging

Namespace BRIGHT_Framework.NWindows.NControls
	Partial Public Class Button
		Inherits Windows.Forms.Control

		'---------------------------------------------------------------------------
		Private _text As String
		''' <summary>
		''' Zero means no image: mDrawText then centres the caption vertically and skips the
		''' separator line.
		''' </summary>
		Private _image As NImages.Images.EImages
		''' <summary>
		''' Border and shadow each take one pixel off the face width and height in every draw
		''' method.
		''' </summary>
		Private _borderEnabled As Boolean = True
		Private _shadowEnabled As Boolean = True
		''' <summary>
		''' Pressed or focused look; both background colours are scaled to 80% while it is set.
		''' </summary>
		Private _hasFocus As Boolean
		Private _tabSkip As Boolean
		Private _backgroundColorFrom As Color = Color.FromArgb(238, 242, 247)
		Private _backgroundColorUntil As Color = Color.FromArgb(200, 214, 230)
		''' <summary>
		''' Inset in pixels on every side; each draw method subtracts it twice from the width and
		''' height.
		''' </summary>
		Private _padding As Integer
		Private _isDefault As Boolean
		''' <summary>
		''' When set, the owning NForms.Form is put into its wait state for the duration of each
		''' Click.
		''' </summary>
		Private _enableWait As Boolean = True
		'---------------------------------------------------------------------------
		Private _brush As Brush
		''' <summary>
		''' Caption separator pen, created once in mInitText and reused on every paint.
		''' </summary>
		Private _pen As Pen
		'---------------------------------------------------------------------------
		Public Event Click(ByVal iSender As Object, ByVal iEventArgs As EventArgs)
		'---------------------------------------------------------------------------
		Public Sub New()
			Call mInitMain()
			Call mInitText()
			Call mInitHandlers()
		End Sub

		'---------------------------------------------------------------------------
		Protected Sub hOnMouseDown(ByVal iSender As Object, ByVal iEventArgs As MouseEventArgs) Handles Me.MouseDown
			' Pressed look on mouse down; the guard avoids a repaint when it is already set.
			If _hasFocus = False Then
				_hasFocus = True
				Refresh()
			End If
		End Sub

		'---------------------------------------------------------------------------
		Protected Sub hOnMouseClick(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles MyBase.Click
			' The base Click goes through mClick in its default asynchronous mode, so this handler
			' returns before the public Click is raised.
			Call mClick()
		End Sub

		'---------------------------------------------------------------------------
		Protected Sub hOnMouseUp(ByVal iSender As Object, ByVal iEventArgs As MouseEventArgs) Handles Me.MouseUp
			' Also subscribed to the shared Filter's MouseUp, so a left-button release anywhere in
			' the application clears the pressed look on every button, not only on this one.
			If _hasFocus = True Then
				_hasFocus = False
				Refresh()
			End If
		End Sub

		'---------------------------------------------------------------------------
		Protected Sub hOnGotFocus(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles Me.GotFocus
			' Focus and the pressed look share _hasFocus, so losing focus clears it even while the
			' mouse is still down.
			_hasFocus = True
			Refresh()
		End Sub

		'---------------------------------------------------------------------------
		Protected Sub hOnLostFocus(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles Me.LostFocus
			_hasFocus = False
			Refresh()
		End Sub

		'---------------------------------------------------------------------------
		Protected Sub hOnKeyUp(ByVal iSender As Object, ByVal iEventArgs As KeyEventArgs) Handles Me.KeyUp
			'---------------------------------------------------------------------
			Dim _Form As NForms.Form = mGetForm()
			'---------------------------------------------------------------------
			If _Form IsNot Nothing Then
				' Keys already handled elsewhere are ignored, and nothing happens when the button
				' sits outside an NForms.Form.
				If iEventArgs.Handled = False Then
					Select Case iEventArgs.KeyCode
						Case Keys.Enter
							' Marked handled before clicking so later KeyUp handlers skip it; the
							' click itself still runs later through BeginInvoke.
							iEventArgs.Handled = True
							Call mClick()
						' Down and Right move to the next control, Up and Left to the previous
						' one, through the form's own tab methods.
						Case Keys.Down
							Call _Form.mTabNext(Me, iEventArgs)
						Case Keys.Right
							Call _Form.mTabNext(Me, iEventArgs)
						Case Keys.Up
							Call _Form.mTabPrevious(Me, iEventArgs)
						Case Keys.Left
							Call _Form.mTabPrevious(Me, iEventArgs)
					End Select
				End If
			End If
		End Sub

		'---------------------------------------------------------------------------
		Protected Overrides Sub OnPaint(e As PaintEventArgs)
			' Order matters: the background fills the whole client area first, image and caption
			' go on top, and border and shadow are drawn last so they sit over the face edges.
			Call mDrawBackground(e.Graphics)
			Call mDrawImage(e.Graphics)
			Call mDrawText(e.Graphics)
			Call mDrawBorder(e.Graphics)
			Call mDrawShadow(e.Graphics)
			MyBase.OnPaint(e)
		End Sub

		'---------------------------------------------------------------------------
		Public Sub mClick(Optional ByVal iAsync As Boolean = True)
			'-----------------------------------------------------------------------
			If iAsync = True Then
				' Posts mClick(False) to the control's message queue, so the handler runs after
				' the current input message finishes; this needs the window handle to exist.
				BeginInvoke(New dClick(AddressOf mClick), False)
			Else
				' The wait state is switched on before and off after the event, with the exception
				' caught in between, so mWaitOff is still reached when a handler throws.
				If _enableWait = True AndAlso TypeOf pForm Is NForms.Form Then
					CType(pForm, NForms.Form).mWaitOn()
				End If
				Try
					' Handlers receive Nothing as the event args.
					RaiseEvent Click(Me, Nothing)
				Catch ex As System.Exception
					If TypeOf pForm Is NForms.Form Then
						' Inside an NForms.Form the error appears through the form's message
						' template; otherwise through a plain MsgBox.
						CType(pForm, NForms.Form).mMessage(NForms.NTemplates.Message.EMode.FAILED, ValteVio.Language.GENERAL_UNKNOWNEXCPETION, -1, False)
					Else
						MsgBox(ValteVio.Language.GENERAL_UNKNOWNEXCPETION, MsgBoxStyle.Critical)
					End If
					BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Failure, ex)
				End Try
				If _enableWait = True AndAlso TypeOf pForm Is NForms.Form Then
					CType(pForm, NForms.Form).mWaitOff()
				End If
			End If
		End Sub

		'---------------------------------------------------------------------------
		Private Sub mInitMain()
			Width = 5
			Height = 5
		End Sub

		'---------------------------------------------------------------------------
		Private Sub mInitText()
			_pen = New Pen(Color.DarkGray)
			Font = New Font("Tahoma", 8, FontStyle.Regular)
			ForeColor = Color.Black
		End Sub

		'---------------------------------------------------------------------------
		Private Sub mInitHandlers()
			AddHandler NBasic.NEvent.Instance.pFilter.MouseUp, AddressOf hOnMouseUp
		End Sub

		'---------------------------------------------------------------------------
		Private Sub mDrawBackground(ByVal iGraphics As Drawing.Graphics)
			'-----------------------------------------------------------------------
			Try
				'-------------------------------------------------------------------
				Dim _AditionalWidth As Integer = 0
				'-------------------------------------------------------------------
				_AditionalWidth += If(_borderEnabled = True, 1, 0)
				' Face inset: one pixel each for border and shadow plus the padding on both sides.
				' With padding 3 and both enabled it is 8, so a 100 by 30 button gets a 92 by 22
				' face at (3, 3).
				_AditionalWidth += If(_shadowEnabled = True, 1, 0)
				_AditionalWidth += (_padding * 2)
				'-------------------------------------------------------------------
				Dim _BackgroundFrom As Color = mGetBackgroundFrom()
				Dim _BackgroundUntil As Color = mGetBackgroundUntil()
				'-------------------------------------------------------------------
				Using _ParentBrush As New SolidBrush(Parent.BackColor), _UntilBrush As New SolidBrush(_BackgroundUntil)
					iGraphics.FillRectangle(_ParentBrush, 0, 0, Width, Height)
					' The solid end colour lies under the gradient that is drawn on the same
					' rectangle next.
					iGraphics.FillRectangle(_UntilBrush, _padding, _padding, Width - _AditionalWidth, Height - _AditionalWidth)
				End Using
				'-------------------------------------------------------------------
				NTools.Gradient.mFill(iGraphics, New Rectangle(_padding, _padding, Width - _AditionalWidth, Height - _AditionalWidth), _BackgroundFrom, _BackgroundUntil)
			Catch ex As System.Exception

			End Try
		End Sub

		'---------------------------------------------------------------------------
		Private Sub mDrawImage(ByVal iGraphics As Drawing.Graphics)
			'-----------------------------------------------------------------------
			Dim _Image As Drawing.Image = NImages.Images.mGet(Me._image)
			'-----------------------------------------------------------------------
			If _Image IsNot Nothing Then
				'-------------------------------------------------------------------
				Dim _AditionalWidth As Integer = 0
				'-------------------------------------------------------------------
				_AditionalWidth += If(_borderEnabled = True, 1, 0)
				_AditionalWidth += If(_shadowEnabled = True, 1, 0)
				_AditionalWidth += (_padding * 2)
				'-------------------------------------------------------------------
				Dim _TextSize As SizeF = iGraphics.MeasureString(_text, Font)
				' Image box: the face inset plus one more pixel each side; with a caption, the
				' caption height also comes off the height.
				Dim _MaxW As Integer = Width - _AditionalWidth - 2
				Dim _MaxH As Integer = Height - _AditionalWidth - If(_text IsNot Nothing, CInt(_TextSize.Height), 0) - 2
				Dim _Position As New Rectangle(1 + _padding, 1 + _padding, _Image.Width, _Image.Height)
				' Worked case: a 100 by 40 button, padding 0, border and shadow on, no caption,
				' gives a 96 by 36 box; a 32 by 32 image scales to 96 by 96 to fit the width, then
				' down to 36 by 36 to fit the height.
				Dim _Adjust As Size = mGetSize(_Image.Width, _Image.Height, _MaxW, _MaxH)
				'-------------------------------------------------------------------
				_Position.Width = _Adjust.Width
				_Position.Height = _Adjust.Height
				'--------------------------------------------------------------------
				If _MaxW > _Position.Width Then _Position.X = _padding + ((_MaxW - _Position.Width) / 2)
				If _MaxH > _Position.Height Then _Position.Y = _padding + ((_MaxH - _Position.Height) / 2)
				'-------------------------------------------------------------------
				Using _ImageAttributes As New ImageAttributes()
					' Pixels whose colour equals Color.Transparent are drawn see-through.
					_ImageAttributes.SetColorKey(Color.Transparent, Color.Transparent)
					iGraphics.DrawImage(_Image, _Position, 0, 0, _Image.Width, _Image.Height, GraphicsUnit.Pixel, _ImageAttributes)
				End Using
				' The image returned by NImages.Images.mGet is disposed here after each draw.
				_Image.Dispose()
			End If
		End Sub

		'---------------------------------------------------------------------------
		Private Sub mDrawText(ByVal iGraphics As Drawing.Graphics)
			'-----------------------------------------------------------------------
			If _text IsNot Nothing Then
				'-------------------------------------------------------------------
				_brush = New SolidBrush(ForeColor)
				'-------------------------------------------------------------------
				If Enabled = False Then _brush.Dispose() : _brush = New SolidBrush(Color.Gray)
				'-------------------------------------------------------------------
				Dim _TextSize As Size = iGraphics.MeasureString(_text, Font).ToSize()
				' Centred horizontally and placed on the bottom padding edge, below the image;
				' with no image it is centred vertically instead. A 100 by 40 button with 60 by 14
				' text and padding 0 gives X 20, Y 26, or Y 13 without an image.
				Dim _TextPosition As New Point((Width - _TextSize.Width) / 2, Height - _TextSize.Height - _padding)
				If _image = 0 Then _TextPosition.Y = (Height - _TextSize.Height) / 2
				' Two extra pixels give the layout rectangle room beyond the measured size.
				Dim _TextBox As New Rectangle(_TextPosition.X, _TextPosition.Y, _TextSize.Width + 2, _TextSize.Height + 2)
				If _image <> 0 Then
					' With an image, a separator line runs along the top of the caption, inset 4
					' pixels plus padding from each side.
					iGraphics.DrawLine(_pen, 4 + _padding, _TextBox.Y, Width - 4 - _padding, _TextBox.Y)
				End If
				iGraphics.DrawString(_text, Font, _brush, _TextBox)
				_brush.Dispose()
				_brush = Nothing
			End If
		End Sub

		'---------------------------------------------------------------------------
		Private Sub mDrawBorder(ByVal iGraphics As Drawing.Graphics)
			If _borderEnabled Then
				'---------------------------------------------------------------
				Dim _Color As Color = mGetBackgroundUntil()
				Using _Pen As New Pen(_Color)
					' Leaves room for the shadow: DrawRectangle covers width plus one pixel, so a
					' 100-pixel-wide button with padding 0 and shadow on spans columns 0 to 98 and
					' keeps column 99 for the shadow line.
					Dim _Aditional As Integer = If(_shadowEnabled = True, 2, 1)
					'---------------------------------------------------------------
					_Aditional += _padding * 2
					'---------------------------------------------------------------
					iGraphics.DrawRectangle(_Pen, _padding, _padding, Width - _Aditional, Height - _Aditional)
				End Using
			End If
		End Sub

		'---------------------------------------------------------------------------
		Private Sub mDrawShadow(ByVal iGraphics As Drawing.Graphics)
			If _shadowEnabled Then
				'---------------------------------------------------------------
				Dim _Color As Color = mGetBackgroundUntil()
				' Shadow colour is the current end colour scaled to 90%, so it follows the focus
				' and disabled shades; the lines run along the right and bottom edges inside the
				' padding.
				Using _Pen As New Pen(mGetColor(_Color, 0.9D))
					'---------------------------------------------------------------
					iGraphics.DrawLine(_Pen, Width - _padding - 1, _padding + 1, Width - _padding - 1, Height - _padding - 1)
					iGraphics.DrawLine(_Pen, _padding + 1, Height - _padding - 1, Width - _padding - 1, Height - _padding - 1)
				End Using
			End If
		End Sub

		'---------------------------------------------------------------------------
		Private Function mGetSize(ByVal iOrgWidth As Integer, ByVal iOrgHeight As Integer, ByVal iDesWidth As Integer, ByVal iDesHeight As Integer) As Size
			'-----------------------------------------------------------------------
			Dim _Result As New Size(iOrgWidth, iOrgHeight)
			'-----------------------------------------------------------------------
			Try
				'-------------------------------------------------------------------
				Dim _ratio As Decimal
				'-------------------------------------------------------------------
				If iOrgWidth > 0 Then
					'---------------------------------------------------------------
					_ratio = (CDec(iDesWidth) / CDec(iOrgWidth))
					' First scales to the target width keeping the aspect ratio, enlarging or
					' shrinking; a zero original width keeps the original size.
					_Result.Width = iDesWidth
					_Result.Height = CInt(iOrgHeight * _ratio)
				End If
				'-------------------------------------------------------------------
				If _Result.Height > 0 Then
					'---------------------------------------------------------------
					_ratio = (CDec(iDesHeight) / CDec(_Result.Height))
					'---------------------------------------------------------------
					If _ratio < 1 Then
						' Then only shrinks: when the height exceeds the target, both sides are
						' reduced by the same ratio. CInt rounds halves to even.
						_Result.Height = iDesHeight
						_Result.Width = CInt(_Result.Width * _ratio)
					End If
				End If
			Catch ex As System.Exception
				' On failure the size computed so far is returned after logging.
				BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Failure, ex)
			End Try
			'-----------------------------------------------------------------------
			Return (_Result)
		End Function

		'---------------------------------------------------------------------------
		Private Function mGetForm() As NForms.Form
			'----------------------------------------------------------------------
			Dim _Result As NForms.Form = Nothing
			' Walks up the Parent chain to the nearest NForms.Form; Nothing when the button is not
			' placed on one.
			Dim _Control As Windows.Forms.Control = Me
			'----------------------------------------------------------------------
			Do While _Control IsNot Nothing AndAlso Not TypeOf _Control Is NForms.Form
				_Control = _Control.Parent
			Loop
			'----------------------------------------------------------------------
			If _Control IsNot Nothing Then
				_Result = CType(_Control, NForms.Form)
			End If
			'----------------------------------------------------------------------
			Return (_Result)
		End Function

		'---------------------------------------------------------------------------
		Private Function mGetColor(ByVal iOriginal As Color, ByVal iRatio As Decimal) As Color
			'-----------------------------------------------------------------------
			Dim _Result As Color = Drawing.Color.Empty
			'-----------------------------------------------------------------------
			Dim R As Integer = CInt(iOriginal.R * iRatio)
			' Each channel is scaled then clamped to 0..255, and the alpha is dropped, so the
			' result is always opaque. (200, 214, 230) at 0.8 gives (160, 171, 184).
			If R > 255 Then
				R = 255
			ElseIf R < 0 Then
				R = 0
			End If
			'-----------------------------------------------------------------------
			Dim G As Integer = CInt(iOriginal.G * iRatio)
			If G > 255 Then
				G = 255
			ElseIf G < 0 Then
				G = 0
			End If
			'-----------------------------------------------------------------------
			Dim B As Integer = CInt(iOriginal.B * iRatio)
			If B > 255 Then
				B = 255
			ElseIf B < 0 Then
				B = 0
			End If
			'-----------------------------------------------------------------------
			Return (Color.FromArgb(R, G, B))
		End Function

		'---------------------------------------------------------------------------
		Private Function mGetBackgroundFrom() As Color
			Dim _Result As Color = _backgroundColorFrom
			'-----------------------------------------------------------------------
			If _hasFocus = True Then _Result = mGetColor(_backgroundColorFrom, 0.8D)
			' The disabled grey is checked last, so it overrides the focus shade.
			If Not Enabled Then _Result = Color.FromArgb(240, 240, 240)
			Return (_Result)
		End Function

		'---------------------------------------------------------------------------
		Private Function mGetBackgroundUntil() As Color
			Dim _Result As Color = _backgroundColorUntil
			'-----------------------------------------------------------------------
			If _hasFocus = True Then _Result = mGetColor(_backgroundColorUntil, 0.8D)
			If Not Enabled Then _Result = Color.FromArgb(230, 230, 230)
			Return (_Result)
		End Function

		'---------------------------------------------------------------------------
		Public Property pText() As String
			Get
				Return (_text)
			End Get
			Set(ByVal iValue As String)
				' Empty strings are stored as Nothing, which skips caption painting and leaves the
				' caption height out of image layout.
				_text = If(iValue IsNot Nothing AndAlso iValue.Length > 0, iValue, Nothing)
			End Set
		End Property

		'---------------------------------------------------------------------------
		Public Overrides Property Text() As String
			Get
				' Nothing reads back as an empty string; the setter stores the value as given,
				' empty strings included, and neither text setter repaints.
				Return (If(_text, ""))
			End Get
			Set(ByVal iValue As String)
				_text = iValue
			End Set
		End Property

		'---------------------------------------------------------------------------
		Public Property pImage() As NImages.Images.EImages
			Get
				Return (_image)
			End Get
			Set(ByVal iValue As NImages.Images.EImages)
				_image = iValue
			End Set
		End Property

		'---------------------------------------------------------------------------
		Public Property pBorderEnabled() As Boolean
			Get
				Return (_borderEnabled)
			End Get
			Set(ByVal iValue As Boolean)
				_borderEnabled = iValue
			End Set
		End Property

		'---------------------------------------------------------------------------
		Public Property pShadowEnabled() As Boolean
			Get
				Return (_shadowEnabled)
			End Get
			Set(ByVal iValue As Boolean)
				_shadowEnabled = iValue
			End Set
		End Property

		'---------------------------------------------------------------------------
		Public Property pBackgroundColorFrom() As Color
			Get
				Return (_backgroundColorFrom)
			End Get
			Set(ByVal iValue As Color)
				_backgroundColorFrom = iValue
			End Set
		End Property

		'---------------------------------------------------------------------------
		Public Property pBackgroundColorUntil() As Color
			Get
				Return (_backgroundColorUntil)
			End Get
			Set(ByVal iValue As Color)
				_backgroundColorUntil = iValue
			End Set
		End Property

		'---------------------------------------------------------------------------
		Public Property pPadding() As Integer
			Get
				Return (_padding)
			End Get
			Set(ByVal iValue As Integer)
				_padding = iValue
			End Set
		End Property

		'---------------------------------------------------------------------------
		Public Property pIsDefault() As Boolean
			Get
				Return (_isDefault)
			End Get
			Set(ByVal iValue As Boolean)
				_isDefault = iValue
			End Set
		End Property

		'---------------------------------------------------------------------------
		Public ReadOnly Property pForm() As Windows.Forms.Form
			Get
				' Looked up on every access by walking the parent chain.
				Return (mGetForm())
			End Get
		End Property

		'---------------------------------------------------------------------------
		Public Property pEnableWait() As Boolean
			Get
				Return (_enableWait)
			End Get
			Set(ByVal iValue As Boolean)
				_enableWait = iValue
			End Set
		End Property

		'---------------------------------------------------------------------------
		Public Property pHasFocus() As Boolean
			Get
				Return (_hasFocus)
			End Get
			Set(ByVal iValue As Boolean)
				' Repaints only on an actual change.
				If _hasFocus <> iValue Then
					_hasFocus = iValue
					Call Refresh()
				End If
			End Set
		End Property

		'---------------------------------------------------------------------------
		Private Delegate Sub dClick(ByVal iAsync As Boolean)
	End Class

End Namespace
