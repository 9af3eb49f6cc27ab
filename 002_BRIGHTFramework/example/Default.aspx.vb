''' <summary>
''' The example page: a menu, a message, a form group with two validated fields and a save button.
''' </summary>
Public Class [Default]
    Inherits BRIGHT_Framework.NWeb.NControls.NPage.Page

    Protected WithEvents btnSave As BRIGHT_Framework.NWeb.NControls.NNavigation.NButton.Button
    Protected txtName As BRIGHT_Framework.NWeb.NControls.NForm.NField.Textbox
    Protected numPrice As BRIGHT_Framework.NWeb.NControls.NForm.NField.Number
    Protected msgResult As BRIGHT_Framework.NWeb.NControls.NMessage.Message
    Protected mnuMain As BRIGHT_Framework.NWeb.NControls.NNavigation.NMenu.Menu
    Protected grdArticles As BRIGHT_Framework.NWeb.NControls.NGridview.Gridview

    Public Class Article
        Public Property Name As String
        Public Property Price As Decimal
    End Class

    Protected Overrides Sub OnLoad(e As EventArgs)
        If mnuMain.pItems.Count = 0 Then
            mnuMain.pItems.Add(New BRIGHT_Framework.NWeb.NControls.NNavigation.NMenu.NModels.Item With {.pTitleCustom = "Articles", .pUrl = "~/Default.aspx", .pActive = True})
            mnuMain.pItems.Add(New BRIGHT_Framework.NWeb.NControls.NNavigation.NMenu.NModels.Item With {.pTitleCustom = "Help", .pUrl = "~/Default.aspx#help"})
        End If
        If grdArticles.pColumns.Count = 0 Then
            For Each lMember In {"Name", "Price"}
                grdArticles.pColumns.Add(New BRIGHT_Framework.NWeb.NControls.NGridview.NModels.Column With {.ID = lMember, .pRecordVisibleMember = lMember, .pHeaderTitleCustom = lMember})
            Next
        End If
        grdArticles.pDataSource = Enumerable.Range(1, 60).Select(Function(i) New Article With {.Name = "Article " & i, .Price = i * 1.5D}).ToList
        MyBase.OnLoad(e)
    End Sub

    Private Sub hSave(iSender As Object, iEventArgs As EventArgs) Handles btnSave.Click
        Dim lErrors As New List(Of Exception)
        lErrors.AddRange(txtName.mValidate())
        lErrors.AddRange(numPrice.mValidate())
        If lErrors.Count = 0 Then
            msgResult.mSet(BRIGHT_Framework.NWeb.NControls.NMessage.NEnums.EMessageType.INFORMATION, "Saved " & txtName.pValue)
        Else
            msgResult.mSet(BRIGHT_Framework.NWeb.NControls.NMessage.NEnums.EMessageType.FAILED, String.Join(" ", lErrors.Select(Function(e) e.Message)))
        End If
    End Sub
End Class
