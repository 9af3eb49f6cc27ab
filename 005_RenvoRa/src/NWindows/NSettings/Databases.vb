' Settings screen that lists the databases reported by the application's client in a read-only
' grid with a single description column. Each time the form loads, mLoadDevices rebuilds the
' shared _databases list from the client and wraps every entry in SDatabase so the grid can bind
' its pName property. It then replaces the grid's table style and data source. The back button
' returns to the Settings form. mRefresh repaints the grid and can be called from any thread
' because it marshals itself onto the UI thread.
Imports PeltaTix.NCommunication.NService
Imports BRIGHT_Framework_Lib_Log.NEnums

Namespace NWindows.NSettings
Public Class Databases
    Inherits RenvoRa.NControls.Basic

#Region "NClasses"

    ''' <summary>
    ''' Wrapper that exposes the response's name as pName, which is the property the grid column
    ''' binds to by name.
    ''' </summary>
    Public Class SDatabase
        Private _original As AgentGetDatabases_Response_Database
        Private _name As String

        Public Sub New(ByVal iOriginal As AgentGetDatabases_Response_Database)
            _original = iOriginal
        End Sub

        Public ReadOnly Property pName() As String
            Get
                Return _original.pName
            End Get
        End Property
    End Class

    Public Class ComboboxItem
        Private _text As String
        Private _value As Object

        Public Sub New(ByVal iText As String, ByVal iValue As Object)
            _text = iText
            _value = iValue
        End Sub

        ''' <summary>
        ''' Returning the text makes any control that displays items through ToString show pText,
        ''' while pValue carries the data.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return _text
        End Function

        Public Property pText() As String
            Get
                Return _text
            End Get
            Set(ByVal iValue As String)
                _text = iValue
            End Set
        End Property

        Public Property pValue() As Object
            Get
                Return _value
            End Get
            Set(ByVal iValue As Object)
                _value = iValue
            End Set
        End Property
    End Class

#End Region 'NClasses

#Region "Constructors"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region 'Constructors

#Region "Properties"

    ''' <summary>
    ''' Cleared and refilled in place on each load, then bound as the grid's data source.
    ''' </summary>
    Private _databases As IList(Of SDatabase) = New List(Of SDatabase)

#End Region 'Properties

#Region "Overrides"

#Region "mOnInit"

    Protected Overrides Sub mOnInit()
        mInitTranslation()

        MyBase.mOnInit()
    End Sub

#End Region 'mOnInit


    Protected Overrides Sub mOnLoad(ByVal iPrevious As BRIGHT_Framework.NWindows.NForms.Form)
        mLoadDevices()

        MyBase.mOnLoad(iPrevious)
    End Sub


    Protected Overrides Sub mOnUnload(ByVal iNext As BRIGHT_Framework.NWindows.NForms.Form)

        MyBase.mOnUnload(iNext)
    End Sub

#End Region 'Overrides

#Region "Handlers"

    Private Sub hOnBack(ByVal iSender As Object, ByVal iEventArgs As EventArgs) _
        Handles wBtnBack.Click
        mGoTo(Of Settings)()
    End Sub

#End Region 'Handlers

#Region "Methods"

#Region "mInitTranslation"

    Private Sub mInitTranslation()
        wGbxOverview.Text = ValteVio.Language.GENERAL_OVERVIEW
        pHeaderTitle = ValteVio.Language.GENERAL_SETTINGS & " > " & _
                       ValteVio.Language.GENERAL_DATABASE
        wBtnBack.Text = ValteVio.Language.GENERAL_BACK
    End Sub

#End Region 'mInitTranslation

#Region "mLoadDevices"

    Private Sub mLoadDevices()
        _databases.Clear()

        For Each wDatabase As AgentGetDatabases_Response_Database In NApplication.Memory.pClient.mGetDatabases()
            _databases.Add( _
                New SDatabase(wDatabase))
        Next

        Dim wTableStyle As New DataGridTableStyle
        wTableStyle.RowHeadersVisible = False
        ' The grid applies a table style whose mapping name matches the bound list's type name, so
        ' the name is taken from _databases itself.
        wTableStyle.MappingName = _databases.GetType().Name

        'Define total width; reserve for vertical scrollbar
        Dim wTotalWidth As Decimal
        ' This is divided by 100 and multiplied back below, which leaves the grid width minus 50
        ' pixels for the scrollbar: a 240 pixel grid gives a 190 pixel column.
        wTotalWidth = (wDgrOverview.Width - 50) / 100

        Dim wTextcolumn As New DataGridTextBoxColumn()
        wTextcolumn.MappingName = "pName"
        wTextcolumn.HeaderText = ValteVio.Language.GENERAL_DESCRIPTION
        wTextcolumn.Width = wTotalWidth * 100
        wTextcolumn.ReadOnly = True
        wTextcolumn.TextBox.Enabled = False
        wTextcolumn.TextBox.BackColor = wDgrOverview.SelectionBackColor
        wTableStyle.GridColumnStyles.Add(wTextcolumn)

        ' Old styles are cleared first so that a style left over from an earlier load cannot claim
        ' the same mapping name.
        wDgrOverview.TableStyles.Clear()
        wDgrOverview.TableStyles.Add(wTableStyle)
        wDgrOverview.DataSource = _databases
    End Sub

#End Region 'mLoadDevices

#Region "mRefresh"

    Delegate Sub dRefresh()

    Private Sub mRefresh()
        Try
            ' When called off the UI thread, the method re-invokes itself through the delegate on
            ' the control's thread, and the refresh happens there; failures are logged rather than
            ' thrown.
            If (Me.InvokeRequired) Then
                Me.Invoke(New dRefresh(AddressOf mRefresh))
            Else
                wDgrOverview.Refresh()
            End If
        Catch eException As Exception
            BRIGHT_Framework_Lib_Log.Log.mWrite(EState.Failure, eException)
        End Try
    End Sub

#End Region 'mRefresh

#End Region 'Methods

End Class
End Namespace
