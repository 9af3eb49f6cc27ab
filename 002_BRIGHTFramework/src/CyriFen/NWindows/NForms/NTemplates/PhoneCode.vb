' A two-step licence dialog. It first shows the initial phone code from LicencePhoneCode, then
' takes a second code from the user and submits it through LicencePhoneCode.mSetNewCode. On load
' it copies the previous form's bounds and window style, fills the labels and resets the step and
' result. The check button first moves from the first panel to the second and then submits.
' pResult reports whether the licence changed.
Imports BRIGHT_Framework.NCommon
Imports BRIGHT_Framework.NGeneral
Imports BRIGHT_Framework.NImages
Imports BRIGHT_Framework_Lib_Ini
Imports ValteVio
Imports BRIGHT_Framework.NWindows.NControls
Imports System.Windows.Forms
Imports System.ComponentModel

Namespace BRIGHT_Framework.NWindows.NForms.NTemplates
    ''' <summary>
    ''' phonecode form
    ''' </summary>
    Public Class PhoneCode
        ''' <summary>
        ''' result
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EResult
            NOTSET = 0
            NOCHANGE = 1
            CHANGED = 2
            NOKEY = 3
        End Enum

        ''' <summary>
        ''' The step decides which panel is visible and what the check button does when clicked.
        ''' </summary>
        Public Enum ESTEP
            GETPHONECODE = 0
            SETPHONECODE = 1
        End Enum

        ''' <summary>
        ''' Set in mOnLoad; mLoadBounds reads it, so it must not be Nothing when that runs.
        ''' </summary>
        Private _previous As Form
        Private _result As EResult
        Private _step As ESTEP

        ''' <summary>
        ''' constructor
        ''' </summary>
        Public Sub New()

            ' This call is required by the designer.
            InitializeComponent()

        End Sub

        ''' <summary>
        ''' _previous must be assigned before mLoadBounds reads it. mLoadPhoneCode resets the step,
        ''' so each load starts at the first panel.
        ''' </summary>
        Protected Overrides Sub mOnLoad(iPrevious As Form)
            _previous = iPrevious
            mLoadBounds()
            mLoadTranslation()
            mLoadPhoneCode()
            MyBase.mOnLoad(iPrevious)
        End Sub

        Protected Sub hOnCheck(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnCheck.Click
            ' The first click only switches to the second panel and nothing is submitted; the
            ' submit happens on the next click.
            If _step = ESTEP.GETPHONECODE Then
                _step = ESTEP.SETPHONECODE
                mUpdatePhoneCode()
                Exit Sub
            End If
            ' On failure the step stays at SETPHONECODE and the form stays open, so the user can
            ' correct the code and click again.
            If LicencePhoneCode.mSetNewCode(wPhcSecondCode.pCode) Then
                _result = EResult.CHANGED
                MyBase.mMessage(Message.EMode.OK, Language.BRIGHT_LICENCE_SETPHONECODE_OK, 2000, True)
                Close()
            Else
                MyBase.mMessage(Message.EMode.FAILED, Language.BRIGHT_LICENCE_SETPHONECODE_FAILED)
            End If
        End Sub

        Protected Sub hOnCancel(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnCancel.Click
            Me.Close()
        End Sub

        ''' <summary>
        ''' load the bounds
        ''' </summary>
        Private Sub mLoadBounds()
            'set coordinates
            Me.Bounds = _previous.Bounds
            'set borderstyle
            Try
                'set properties
                Dim IDeviceType As BRIGHT_Framework.NGeneral.EDeviceType = BRIGHT_Framework.NGeneral.EDeviceType.DESKTOP
                ' IDeviceType is always DESKTOP here, so the window state is copied from the
                ' previous form.
                Select Case IDeviceType
                    Case BRIGHT_Framework.NGeneral.EDeviceType.DESKTOP
                        Me.WindowState = _previous.WindowState
                    Case Else
                        Me.WindowState = FormWindowState.Normal
                End Select
                Me.FormBorderStyle = _previous.FormBorderStyle
                Me.TopMost = _previous.TopMost
                Me.ControlBox = _previous.ControlBox
                Me.MinimizeBox = _previous.MinimizeBox
                Me.MaximizeBox = _previous.MaximizeBox
                Me.Icon = _previous.Icon
                ' ShowInTaskbar is copied through reflection. Any exception in this block is
                ' swallowed, which leaves the properties set before the failure in place.
                Dim IPropertyInfo = Me.GetType.GetProperty("ShowInTaskbar")
                If IPropertyInfo IsNot Nothing Then IPropertyInfo.SetValue(Me, IPropertyInfo.GetValue(_previous, Nothing), Nothing)
            Catch ex As Exception
                'do nothing
            End Try
        End Sub

        Private Sub mLoadPhoneCode()
            _step = ESTEP.GETPHONECODE
            ' Closing the dialog without an accepted code leaves the licence unchanged.
            _result = EResult.NOCHANGE
            ' Both codes are cleared first, so a code typed during an earlier showing does not
            ' remain in the second field.
            wPhcFirstCode.pCode = Nothing
            wPhcSecondCode.pCode = Nothing
            wPhcFirstCode.pCode = LicencePhoneCode.mGetInitialPhoneCode()
            mUpdatePhoneCode()
        End Sub

        Private Sub mUpdatePhoneCode()
            ' Exactly one panel is shown. The button image shows the next action: an arrow to
            ' advance, a check mark to submit.
            If _step = ESTEP.GETPHONECODE Then
                wPnlFirstCode.Visible = True
                wPnlSecondCode.Visible = False
                wBtnCheck.pImage = Images.EImages.ARROWRIGHT
                wBtnCheck.Focus()
            End If
            If _step = ESTEP.SETPHONECODE Then
                wPnlFirstCode.Visible = False
                wPnlSecondCode.Visible = True
                wBtnCheck.pImage = Images.EImages.CHECK
                wPhcSecondCode.mFocus()
            End If
        End Sub

        Private Sub mLoadTranslation()
            wLblContact.Text = Language.BRIGHT_LICENCE_PHONECODE_CONTACT
            wLblFirstCode.pText = Language.BRIGHT_LICENCE_GETPHONECODE & ":"
            wLblSecondCode.pText = Language.BRIGHT_LICENCE_SETPHONECODE & ":"
        End Sub

        ''' <summary>
        ''' NOCHANGE unless a submitted code was accepted, in which case it is CHANGED.
        ''' </summary>
        Public ReadOnly Property pResult As EResult
            Get
                Return _result
            End Get
        End Property

        Private Sub wBtnCancel_Click(iSender As Object, iEventArgs As EventArgs) Handles wBtnCancel.Click

        End Sub
    End Class
End Namespace
