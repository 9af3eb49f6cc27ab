' Start-up splash form that shows the title, date and time, then preloads every other registered
' form while driving a progress bar, and finally moves on. mOnInit sets up the window and the
' labels before the base initialisation runs. mAfterLoad then runs the preload and picks the next
' form: Monitor when monitor mode is on and the client connects, Login otherwise. The _preloading
' flag stops that sequence from running twice if it is re-entered while messages are pumped.
' Unhandled exceptions in the application domain are written to the log as failures.
Imports BRIGHT_Framework_Lib_Log.NEnums

Namespace NWindows
Public Class Index
    Inherits RenvoRa.NControls.Basic


#Region "Constructors"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region 'Constructors

#Region "Properties"

    ''' <summary>
    ''' Set while mAfterLoad is preloading; Application.DoEvents can dispatch messages that re-enter
    ''' mAfterLoad, and this flag makes such a nested call do nothing.
    ''' </summary>
    Private _preloading As Boolean

#End Region 'Properties

#Region "Overrides"

#Region "mOnInit"

    Protected Overrides Sub mOnInit()
        mInitBase()
        mInitDateTime()
        mInitTranslation()

        MyBase.mOnInit()
    End Sub

#End Region 'mOnInit

#Region "mAfterLoad"

    Protected Overrides Sub mAfterLoad(ByVal iEventArgs As EventArgs)
        If (_preloading = False) Then
            _preloading = True

            'Try to show next form when all handles are found!
            Application.DoEvents()
            mUpdatePreload()
            ' AndAlso means mConnect is only attempted when monitor mode is on; a failed
            ' connection falls back to the Login form.
            If (NApplication.Memory.pMonitor AndAlso NApplication.Memory.pClient.mConnect()) Then
                mGoTo(Of NWindows.Monitor)()
            Else
                mGoTo(Of NWindows.Login)()
            End If

            MyBase.mAfterLoad(iEventArgs)
            _preloading = False
        End If
    End Sub

#End Region 'mAfterLoad

#End Region 'Overrides

#Region "Handlers"

    Protected Sub hOnUnhandledException(ByVal iSender As Object, ByVal iEventArgs As UnhandledExceptionEventArgs)
        Dim eException As Exception = CType(iEventArgs.ExceptionObject, Exception)
        BRIGHT_Framework_Lib_Log.Log.mWrite(EState.Failure, eException)
    End Sub

#End Region 'Handlers

#Region "Methods"

#Region "mInitBase"

    Private Sub mInitBase()
        pHeaderVisible = False
        MyBase.TopMost = True
        ' Registered on the whole application domain, so unhandled exceptions from any thread end
        ' up in the log.
        AddHandler System.AppDomain.CurrentDomain.UnhandledException, AddressOf hOnUnhandledException
    End Sub

#End Region 'mInitBase

#Region "mInitDateTime"

    Private Sub mInitDateTime()
        wLblDateValue.Text = Date.Now.ToString("dd-MM-yyyy")
        wLblTimeValue.Text = Date.Now.ToString("HH:mm:ss")
    End Sub

#End Region 'mInitDateTime

#Region "mInitTranslation"

    Private Sub mInitTranslation()
        pHeaderTitle = ValteVio.Language.BRIGHT_NET_TITLE
        wLblTitle.Text = ValteVio.Language.BRIGHT_NET_TITLE
        wLblDateTitle.Text = ValteVio.Language.GENERAL_DATE & ":"
        wLblTimeTitle.Text = ValteVio.Language.GENERAL_TIME & ":"
        wLblState.Text = ValteVio.Language.GENERAL_BUSYLOADING & ".."
    End Sub

#End Region 'mInitTranslation

#Region "mUpdateDateTime"

    Private Sub mUpdateDateTime()
        wLblDateValue.Text = Date.Now.ToString("dd-MM-yyyy")
        ' Refresh repaints the label at once instead of waiting for the message loop to get to it.
        wLblDateValue.Refresh()
        wLblTimeValue.Text = Date.Now.ToString("HH:mm:ss")
        wLblTimeValue.Refresh()
    End Sub

#End Region 'mUpdateDateTime

#Region "mUpdatePreload"

    Private Sub mUpdatePreload()
        mSetState(0)

        Dim wTypes As IList(Of Type) = BRIGHT_Framework.NWindows.NForms.Handler.mGetTypes()

        For wIndex As Integer = 0 To wTypes.Count - 1
            Dim wType As Type = wTypes(wIndex)

            If (Not MyBase.GetType() Is wType) Then
                ' Progress runs from 10 to 100 across the types: with 3 types it reports 40, 70
                ' and 100. The form's own type is skipped but keeps its slot, and with no types
                ' the loop does not run, so nothing is divided by zero.
                mSetState(10 + ((wIndex + 1) * (90 / wTypes.Count)))
                BRIGHT_Framework.NWindows.NForms.Handler.mPreLoad(Me, wType)
            End If
        Next

        mSetState(100)
    End Sub

#End Region 'mUpdatePreload

#Region "mSetState"

    Private Sub mSetState(ByVal iValue As Decimal)
        wPgbState.Value = iValue
        wPgbState.Refresh()
        ' The percentage is read back from the progress bar, so the text shows the value the bar
        ' actually holds.
        wLblState.Text = ValteVio.Language.GENERAL_BUSYLOADING & ".. (" & wPgbState.Value & "%)"
        wLblState.Refresh()
    End Sub

#End Region 'mSetState

#End Region 'Methods

End Class
End Namespace
