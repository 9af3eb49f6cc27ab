' Busy overlay that covers a previous form. mTurnOn shows it topmost, copies that form's bounds,
' centers the status panel and starts a one-second thread-pool timer. Each tick advances the
' progress bar by 5 until 20 seconds pass, the form is hidden or an error occurs. mTurnOff then
' hides the overlay and disposes the timer. _turnedOn stops a second mTurnOn until mTurnOff runs.
Imports BRIGHT_Framework.NWindows.NForms.NControls
Imports ValteVio
Imports BRIGHT_Framework_Lib_Log

Namespace BRIGHT_Framework.NWindows.NForms.NTemplates
Public Class Wait
    Inherits BRIGHT_Framework.NWindows.NForms.NTemplates.Base

#Region " Constructors "
   Public Sub New()
      Me.InitializeComponent()
   End Sub
#End Region

#Region " Fields "
   Private Delegate Sub dWait()

   Private WithEvents _timerWait As Threading.Timer
   Private _timeout As Date
   Private _turnedOn As Boolean
#End Region

#Region " Methods "
   Protected Sub hOnTick()

      Try

         ' The timer calls back on a thread-pool thread; controls are touched only on the UI
         ' thread. BeginInvoke leaves the pool thread free while the UI thread waits on a service
         ' call that needs the pool to complete.
         If Me.InvokeRequired Then

            Me.BeginInvoke(New dWait(AddressOf hOnTick))

            Return

         End If

         ' A hidden overlay disposes its timer so that no further ticks arrive.
         If Me.Visible = False Then

            If _timerWait IsNot Nothing Then

               _timerWait.Dispose()

            End If

            Return
         End If

         Dim vValue As Integer

         vValue = Me.wPgbState.Value
         vValue += 5

         ' For example, 95 becomes 100 and is kept, while 100 becomes 105 and wraps to 0, so the
         ' bar cycles every 21 ticks.
         If vValue > 100 Then

            vValue = 0

         End If

         Me.wPgbState.Value = vValue
         Me.wPgbState.Refresh()

         ' With one tick per second, the overlay hides itself about 20 seconds after mTurnOn.
         If Date.Now > _timeout Then

            Me.mTurnOff()

         End If

      Catch vEx As Exception

         ' Any failure during a tick hides the overlay and stops the timer.
         Me.mTurnOff()

      End Try

   End Sub

   Public Function mTurnOn(ByVal iPrevious As Form) As Boolean

      Dim vOK As Boolean

      Try

         ' A repeated call while the overlay is on returns False and leaves the running timer
         ' untouched.
         If _turnedOn = True Then Return vOK

         _turnedOn = True

         _previous = iPrevious

         Me.Show()
         Me.TopMost = True
         Me.BringToFront()

         Me.mUpdateBounds()

         ' A due time of 0 fires the first tick at once, and later ticks follow every 1000 ms.
         _timerWait = New Threading.Timer(New Threading.TimerCallback(AddressOf hOnTick), Nothing, 0, 1000)
         _timeout = Date.Now.AddSeconds(20)

         Me.Refresh()

         vOK = True

      Catch vEx As Exception

         Log.mWrite(NEnums.EState.Failure, vEx)

      End Try

      Return vOK

   End Function

   Public Function mTurnOff() As Boolean

      Dim vOK As Boolean

      Try

         Me.Hide()
         Me.Refresh()

         If _timerWait IsNot Nothing Then

            _timerWait.Dispose()
            _timerWait = Nothing

         End If

         vOK = True

      Catch vEx As Exception

      End Try

      ' This flag is cleared even when hiding throws, so a later mTurnOn can run.
      _turnedOn = False

      Return vOK

   End Function

   Private Sub mUpdateBounds()

      If _previous IsNot Nothing Then

         Me.Left = _previous.Left
         Me.Top = _previous.Top
         Me.Width = _previous.Width
         Me.Height = _previous.Height

      End If

      ' The panel is centered; for example, a height of 400 with a 100-high panel gives Top = 150.
      Me.wPnlState.Top = (Me.Height - Me.wPnlState.Height) / 2
      Me.wPnlState.Left = (Me.Width - Me.wPnlState.Width) / 2

      Me.wLblState.Text = Language.GENERAL_PLEASEWAIT & "..."

   End Sub
#End Region

#Region " Properties "
   Private _previous As Form
   Public Property pPrevious() As Form
      Get
         Return _previous
      End Get
      Set(ByVal iValue As Form)
         _previous = iValue
         ' Assigning a new previous form re-fits the overlay and re-centers the panel at once.
         Me.mUpdateBounds()
      End Set
   End Property
#End Region

End Class
End Namespace
