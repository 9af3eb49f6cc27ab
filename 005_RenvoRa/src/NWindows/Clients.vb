' Shows the application's known clients in a read-only grid, newest activity first, on a screen
' with back and refresh buttons. Initialisation sets the translated header and button texts before
' the base initialisation runs. Each load, and each refresh click, calls mLoadClients, which
' fetches the client list, sorts it, rebuilds the grid's table style and binds the list. The back
' button returns to the Menu screen.
Imports ValteVio
Namespace NWindows
Public Class Clients

#Region "Fields - Private"

    Private _client As PeltaTix.NCommunication.Client

#End Region

#Region "Constructors - Public"

    Public Sub New()
        MyBase.New()

        '
        ' This call is required by the Windows Form Designer.
        '
        Me.InitializeComponent()

    End Sub

#End Region

#Region "Methods - Protected"

    Protected Overrides Sub mOnInit()
        '
        ' Initialize translation.
        '
        Me.mInitTranslation()

        MyBase.mOnInit()
    End Sub

    ''' <summary>
    ''' Clients are fetched and bound before the base load logic runs, so the grid is already filled
    ''' by then.
    ''' </summary>
    Protected Overrides Sub mOnLoad(iPrevious As BRIGHT_Framework.NWindows.NForms.Form)
        '
        ' Load clients.
        '
        Me.mLoadClients()

        MyBase.mOnLoad(iPrevious)
    End Sub

#End Region

#Region "Methods - Event(s) Handled"

    Private Sub hOnNavigationBack(iSender As Object, iEventArgs As EventArgs) Handles wBtnNavigationBack.Click
        '
        ' Navigate to menu.
        '
        Me.mGoTo(Of Menu)()
    End Sub

    ''' <summary>
    ''' Refresh repeats the full fetch, sort, style rebuild and bind, so it shows the current state
    ''' of the client list.
    ''' </summary>
    Private Sub hOnNavigationRefresh(iSender As Object, iEventArgs As EventArgs) Handles wBtnNavigationRefresh.Click
        '
        ' Refresh.
        '
        Me.mLoadClients()
    End Sub

#End Region

#Region "Methods - Private"

    Private Sub mInitTranslation()
        '
        ' Set title.
        '
        Me.pHeaderTitle = LANGUAGE.GENERAL_CLIENTS

        '
        ' Set buttons.
        '
        Me.wBtnNavigationBack.pText = LANGUAGE.GENERAL_BACK
        Me.wBtnNavigationRefresh.pText = LANGUAGE.GENERAL_REFRESH
    End Sub

    ''' <summary>
    ''' Builds the grid anew on every call: it fetches the list, orders it by pLastRequest
    ''' descending, creates five read-only text columns and binds the sorted list as the grid's data
    ''' source.
    ''' </summary>
    Private Sub mLoadClients()
        '
        ' Load clients.
        ' 
        Dim lClients As IList(Of PeltaTix.NCommunication.NService.AgentGetClients_Response_Client) = NApplication.Memory.pClient(False).mGetClients()

        '
        ' Sort by last request, newest first.
        '
        lClients = (From q In lClients Order By q.pLastRequest Descending Select q).ToList()

        '
        ' Initialize data grid display style.
        ' 
        Dim lTableStyle As New DataGridTableStyle
        With lTableStyle
            .RowHeadersVisible = False
            ' The grid applies a table style only when its MappingName matches the name of the
            ' bound list, so the name is taken from the same List object that is bound at the end.
            .MappingName = lClients.GetType.Name
        End With

        '
        ' Add columns.
        '
        Dim lWidth As Decimal = (Me.wDgrOverview.Width - 50) / 100

        Dim lColumnProduct As New DataGridTextBoxColumn
        With lColumnProduct
            .MappingName = "pProduct"
            .HeaderText = LANGUAGE.GENERAL_PRODUCT
            .Width = lWidth * 10
            .ReadOnly = True
            ' The cell editor is disabled and coloured like the selection, so clicking a cell
            ' shows no editable text box.
            .TextBox.Enabled = False
            .TextBox.BackColor = Me.wDgrOverview.SelectionBackColor
        End With
        lTableStyle.GridColumnStyles.Add(lColumnProduct)

        Dim lColumnDealer As New DataGridTextBoxColumn
        With lColumnDealer
            .MappingName = "pDealer"
            .HeaderText = LANGUAGE.GENERAL_DEALER
            .Width = lWidth * 10
            .ReadOnly = True
            .TextBox.Enabled = False
            .TextBox.BackColor = Me.wDgrOverview.SelectionBackColor
        End With
        lTableStyle.GridColumnStyles.Add(lColumnDealer)

        Dim lColumnLicense As New DataGridTextBoxColumn
        With lColumnLicense
            .MappingName = "pLicense"
            .HeaderText = LANGUAGE.GENERAL_LICENSE
            .Width = lWidth * 10
            .ReadOnly = True
            .TextBox.Enabled = False
            .TextBox.BackColor = Me.wDgrOverview.SelectionBackColor
        End With
        lTableStyle.GridColumnStyles.Add(lColumnLicense)

        Dim lColumnVersion As New DataGridTextBoxColumn
        With lColumnVersion
            .MappingName = "pVersion"
            .HeaderText = LANGUAGE.GENERAL_VERSION
            .Width = lWidth * 30
            .ReadOnly = True
            .TextBox.Enabled = False
            .TextBox.BackColor = Me.wDgrOverview.SelectionBackColor
        End With
        lTableStyle.GridColumnStyles.Add(lColumnVersion)

        Dim lColumnLastRequest As New DataGridTextBoxColumn
        With lColumnLastRequest
            .MappingName = "pLastRequest"
            .HeaderText = LANGUAGE.GENERAL_DATETIME
            .Width = lWidth * 40
            .ReadOnly = True
            .TextBox.Enabled = False
            .TextBox.BackColor = Me.wDgrOverview.SelectionBackColor
        End With
        lTableStyle.GridColumnStyles.Add(lColumnLastRequest)

        '
        ' Set style.
        '
        Me.wDgrOverview.TableStyles.Clear()
        Me.wDgrOverview.TableStyles.Add(lTableStyle)

        '
        ' Set source.
        ' 
        Me.wDgrOverview.DataSource = lClients
    End Sub

#End Region

End Class
End Namespace
