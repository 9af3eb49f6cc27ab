''' <summary>
''' The example page: a loader, a menu, a ribbon, a message, a form group with its fields and a save
''' button, a grid, and a chart of two articles' sales.
''' </summary>
Public Class [Default]
    Inherits BRIGHT_Framework.NWeb.NControls.NPage.Page

    ''' <summary>
    ''' btnSave is declared WithEvents so that the Handles clause on hSave can attach to its Click
    ''' event.
    ''' </summary>
    Protected WithEvents btnSave As BRIGHT_Framework.NWeb.NControls.NNavigation.NButton.Button
    Protected txtName As BRIGHT_Framework.NWeb.NControls.NForm.NField.Textbox
    Protected numPrice As BRIGHT_Framework.NWeb.NControls.NForm.NField.Number
    Protected lstColours As BRIGHT_Framework.NWeb.NControls.NForm.NField.List
    Protected filPhoto As BRIGHT_Framework.NWeb.NControls.NForm.NField.File
    ''' <summary>
    ''' msgResult is declared WithEvents so that hYes can handle eYes. The save, menu and ribbon
    ''' paths all report their results through this one message.
    ''' </summary>
    Protected WithEvents msgResult As BRIGHT_Framework.NWeb.NControls.NMessage.Message
    Protected mnuMain As BRIGHT_Framework.NWeb.NControls.NNavigation.NMenu.Menu
    Protected WithEvents rbnMain As BRIGHT_Framework.NWeb.NControls.NNavigation.NRibbon.Ribbon
    Protected grdArticles As BRIGHT_Framework.NWeb.NControls.NGridview.Gridview
    Protected chtSales As BRIGHT_Framework.NWeb.NControls.NChartview.Chartview

    Public Class Article
        Public Property Name As String
        Public Property Price As Decimal
    End Class

    Public Class Sale
        Public Property Quarter As String
        Public Property Article As String
        Public Property Amount As Decimal
    End Class

    ''' <summary>
    ''' The three colours are added on every request, postbacks included, and before the base OnInit
    ''' runs. Each colour string is passed as both arguments of mAdd.
    ''' </summary>
    Protected Overrides Sub OnInit(e As EventArgs)
        For Each lColour In {"Red", "Green", "Blue"}
            lstColours.mAdd(lColour, lColour)
        Next
        MyBase.OnInit(e)
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        pEnableKeepAlive = True
        ' The items are added only while the menu is empty. If the menu keeps its items from an
        ' earlier request, they are not added a second time.
        If mnuMain.pItems.Count = 0 Then
            mnuMain.pItems.Add(New BRIGHT_Framework.NWeb.NControls.NNavigation.NMenu.NModels.Item With {.pTitleCustom = "Articles", .pUrl = "~/Default.aspx", .pActive = True})
            mnuMain.pItems.Add(New BRIGHT_Framework.NWeb.NControls.NNavigation.NMenu.NModels.Item With {.pTitleCustom = "Help", .pUrl = "~/Default.aspx#help"})
            Dim lCount As New BRIGHT_Framework.NWeb.NControls.NNavigation.NMenu.NModels.Item With {.ID = "itmCount", .pTitleCustom = "Count", .pPostback = True}
            ' The click message reads the grid's data source at the moment of the click. OnLoad
            ' sets that source to a list of 60 articles, so the message then reads "60 articles".
            AddHandler lCount.Click, Sub() msgResult.mSet(BRIGHT_Framework.NWeb.NControls.NMessage.NEnums.EMessageType.INFORMATION, grdArticles.pDataSource.Count & " articles")
            mnuMain.pItems.Add(lCount)
        End If
        ' The columns are added only once. Each column's ID, bound member and header title are the
        ' same Article property name.
        If grdArticles.pColumns.Count = 0 Then
            For Each lMember In {"Name", "Price"}
                grdArticles.pColumns.Add(New BRIGHT_Framework.NWeb.NControls.NGridview.NModels.Column With {.ID = lMember, .pRecordVisibleMember = lMember, .pHeaderTitleCustom = lMember})
            Next
        End If
        ' The grid's data is rebuilt on every load: Article 1 at 1.5, Article 2 at 3.0, up to
        ' Article 60 at 90.0.
        grdArticles.pDataSource = Enumerable.Range(1, 60).Select(Function(i) New Article With {.Name = "Article " & i, .Price = i * 1.5D}).ToList
        ' This is a shared setting, so assigning it here sets the temp folder for the whole
        ' application, not only for this page.
        BRIGHT_Framework.Settings.pFolderTemp = "~/Temp"
        chtSales.pAxisX = New BRIGHT_Framework.NWeb.NControls.NChartview.NModels.Axis With {.pField = "Quarter", .pTitle = "Quarter"}
        chtSales.pAxisY = New BRIGHT_Framework.NWeb.NControls.NChartview.NModels.Axis With {.pField = "Amount", .pTitle = "Amount"}
        ' The Z axis splits the chart by article. The colour function gives SteelBlue only for the
        ' key "Article 1" and Orange for any other key.
        chtSales.pAxisZ = New BRIGHT_Framework.NWeb.NControls.NChartview.NModels.Axis With {.pField = "Article", .pTitle = "Article", .pColorCustom = Function(iKey) If(CStr(iKey) = "Article 1", Drawing.Color.SteelBlue, Drawing.Color.Orange)}
        ' Four quarters times two articles give 8 sales, with Amount = quarter * 10 + article * 5.
        ' For example, Q3 with Article 2 gives 30 + 10 = 40.
        chtSales.pDataSource = (From lQuarter In {1, 2, 3, 4} From lArticle In {1, 2} Select New Sale With {.Quarter = "Q" & lQuarter, .Article = "Article " & lArticle, .Amount = lQuarter * 10 + lArticle * 5}).ToList
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>
    ''' All three validations run before anything is decided, so the user sees every error at once.
    ''' The colour list is not validated.
    ''' </summary>
    Private Sub hSave(iSender As Object, iEventArgs As EventArgs) Handles btnSave.Click
        Dim lErrors As New List(Of Exception)
        lErrors.AddRange(txtName.mValidate())
        lErrors.AddRange(numPrice.mValidate())
        lErrors.AddRange(filPhoto.mValidate())
        If lErrors.Count = 0 Then
            Dim lSaved As String = "Saved " & txtName.pValue
            ' Colours are mentioned only when at least one is chosen. The selected item is added
            ' only when pSelected holds a String.
            If lstColours.pValue.Count > 0 Then lSaved &= ", colours " & String.Join(" ", lstColours.pValue.Cast(Of Object)) & If(TypeOf lstColours.pSelected Is String, " (selected " & CStr(lstColours.pSelected) & ")", "")
            If filPhoto.pValue.Count > 0 Then lSaved &= ", photo " & String.Join(" ", filPhoto.pValue.Values)
            msgResult.mSet(BRIGHT_Framework.NWeb.NControls.NMessage.NEnums.EMessageType.INFORMATION, lSaved)
        Else
            ' The messages of all exceptions are joined with spaces into a single FAILED message.
            msgResult.mSet(BRIGHT_Framework.NWeb.NControls.NMessage.NEnums.EMessageType.FAILED, String.Join(" ", lErrors.Select(Function(e) e.Message)))
        End If
    End Sub

    ''' <summary>
    ''' The ribbon click only asks for confirmation. The "Deleted" message comes later, from hYes,
    ''' once msgResult raises eYes.
    ''' </summary>
    Private Sub hRibbon(iSender As Object, iEventArgs As EventArgs) Handles rbnMain.Click
        msgResult.mSet(BRIGHT_Framework.NWeb.NControls.NMessage.NEnums.EMessageType.CONFIRM, "Delete the article?")
    End Sub

    Private Sub hYes(iSender As Object, iEventArgs As EventArgs) Handles msgResult.eYes
        msgResult.mSet(BRIGHT_Framework.NWeb.NControls.NMessage.NEnums.EMessageType.INFORMATION, "Deleted")
    End Sub
End Class
