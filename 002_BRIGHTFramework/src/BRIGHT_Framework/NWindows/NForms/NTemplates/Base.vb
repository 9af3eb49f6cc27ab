' Base window that opens over the form passed to mOnLoad by taking its position and size. It
' forwards size changes to the overridable mOnResized once pIsInitialized is true, and it calls
' mAfterLoad when the form is first shown. OnPaint frames the whole window in dark gray before
' normal painting runs.
Imports BRIGHT_Framework.NWindows.NForms.NControls
Imports System.Windows.Forms

Namespace BRIGHT_Framework.NWindows.NForms.NTemplates
Public Class Base
    Inherits Form

#Region " Fields "
#End Region

#Region " Constructors "
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region " Hooks "
    Protected Overrides Sub mOnLoad(ByVal iPrevious As Form)

        ' Message forms keep their own placement, while every other subclass takes the previous
        ' form's bounds.
        If iPrevious IsNot Nothing AndAlso TypeOf Me Is Message = False Then

            Me.Top = iPrevious.Top
            Me.Left = iPrevious.Left
            Me.Width = iPrevious.Width
            Me.Height = iPrevious.Height
            ' Manual start position keeps the copied Top and Left instead of letting Windows place
            ' the form.
            Me.StartPosition = FormStartPosition.Manual

        End If

        MyBase.mOnLoad(iPrevious)

    End Sub

    Private Sub hOnSizeChanged() Handles Me.SizeChanged

        ' Size changes raised before initialization, such as those during InitializeComponent, do
        ' not reach mOnResized.
        If Me.pIsInitialized = True Then

            Me.mOnResized()

        End If

    End Sub

    Protected Overridable Sub mOnResized()

    End Sub

    Public Sub hOnShown(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles Me.Shown

        Me.mAfterLoad(iEventArgs)

    End Sub
#End Region

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        Using vBorder As New Pen(Color.DarkGray)

            ' Subtracting 1 keeps the right and bottom edges inside the window, because
            ' DrawRectangle covers Width + 1 pixels.
            e.Graphics.DrawRectangle(vBorder, 0, 0, Me.Width - 1, Me.Height - 1)

        End Using

        MyBase.OnPaint(e)

    End Sub

End Class
End Namespace
