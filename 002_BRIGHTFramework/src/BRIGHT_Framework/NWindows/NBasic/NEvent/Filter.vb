' Turns raw left-button, mouse-move and wheel window messages into .NET events before they are
' dispatched, and lets subscribers swallow a message. PreFilterMessage finds the control behind
' each message's window and builds event args with the last press position and the current cursor
' position. It then raises the matching event and returns the args' pHandled flag as the filter
' result. The press position is the only state kept between messages.
Namespace BRIGHT_Framework.NWindows.NBasic.NEvent
	Public Class Filter
		Implements IMessageFilter

		'---------------------------------------------------------------------------
		Private _mouseDownPosition As Point
		'---------------------------------------------------------------------------
		Public Event MouseDown(ByVal iSender As Object, ByVal iEventArgs As MouseEventArgs)
		Public Event MouseUp(ByVal iSender As Object, ByVal iEventArgs As MouseEventArgs)
		Public Event MouseMove(ByVal iSender As Object, ByVal iEventArgs As MouseEventArgs)
		Public Event MouseWheel(ByVal iSender As Object, ByVal iEventArgs As MouseEventArgs)

		'---------------------------------------------------------------------------
		Public Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage
			'------------------------------------------------------------------------------------
			'Consistency
			PreFilterMessage = False
			'------------------------------------------------------------------------------------
			Try
				Dim _Message As NEvent.EEvent = CType(m.Msg, NEvent.EEvent)
				' Control.FromHandle returns Nothing for windows that are not .NET controls, so
				' handlers can receive a Nothing sender.
				Dim _Control As Windows.Forms.Control = Windows.Forms.Control.FromHandle(m.HWnd)
				Select Case _Message
					Case NEvent.EEvent.WM_LBUTTONDOWN
						' Remembered so the following up, move and wheel messages can report where
						' the press began.
						_mouseDownPosition = Windows.Forms.Control.MousePosition
						Dim _MouseEventArgs As New MouseEventArgs(MouseButtons.Left, Windows.Forms.Control.MousePosition, Windows.Forms.Control.MousePosition)
						RaiseEvent MouseDown(_Control, _MouseEventArgs)
						PreFilterMessage = _MouseEventArgs.pHandled
					Case NEvent.EEvent.WM_LBUTTONUP
						Dim _MouseEventArgs As New MouseEventArgs(MouseButtons.Left, _mouseDownPosition, Windows.Forms.Control.MousePosition)
						RaiseEvent MouseUp(_Control, _MouseEventArgs)
						' Resets to Point (0,0), so moves after a release report the origin as
						' their start position.
						_mouseDownPosition = Nothing
						PreFilterMessage = _MouseEventArgs.pHandled
					Case NEvent.EEvent.WM_MOUSEMOVE
						Dim _MouseEventArgs As New MouseEventArgs(MouseButtons.Left, _mouseDownPosition, Windows.Forms.Control.MousePosition)
						RaiseEvent MouseMove(_Control, _MouseEventArgs)
						PreFilterMessage = _MouseEventArgs.pHandled
					Case NEvent.EEvent.WM_MOUSEWHEEL
						Dim _MouseEventArgs As New MouseEventArgs(MouseButtons.Left, _mouseDownPosition, Windows.Forms.Control.MousePosition)
						' The wheel distance is the signed high word of WParam: mask to 16 bits,
						' then XOR and subtract 8000h to sign-extend. High word FF88h gives 7F88h
						' = 32648, minus 32768 = -120; high word 0078h gives 120.
						_MouseEventArgs.pDelta = CInt(((m.WParam.ToInt64 >> 16) And &HFFFFL) Xor &H8000L) - &H8000
						RaiseEvent MouseWheel(_Control, _MouseEventArgs)
						PreFilterMessage = _MouseEventArgs.pHandled
				End Select
			Catch ex As System.Exception
				' A failure is logged and the message passes on unfiltered, because the result was
				' set to False first.
				BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Failure, ex)
			End Try
		End Function

	End Class

End Namespace
