Imports BRIGHT_Framework.NReport.NControls
Imports BRIGHT_Framework.NReport.NEnums
Imports BRIGHT_Framework.NReport.NModels

Namespace Reports
    <Collection("Reports")>
    Public Class ReportTests

        <Fact>
        Public Sub DocumentWritesLabelsTableAndPageNumberToPdf()
            Dim lPath As String = Pdf.mTempPath(".pdf")
            Dim lDocument As New Document()
            Dim lTitle As New Label With {.pText = "Weighing report"}
            lTitle.pLayout.pFontSize = 16
            lTitle.pLayout.pFontBoldYN = True
            lDocument.mAdd(lTitle)

            Dim lTable As New Table() With {.pWidth = BRIGHT_Framework.NControls.NBase.NModels.Unit.mPercentage(100)}
            For Each lRow As String() In {New String() {"Animal", "Weight", "Page"}, New String() {"Cow", "612.5", "#"}, New String() {"Sheep", "71.0", ""}}
                Dim lTableRow As TableRow = lTable.mAddTableRow()
                For Each lCell As String In lRow
                    ' "#" stands for the page number.
                    If lCell = "#" Then lTableRow.mAddTableCell().mAddPageNumber() Else lTableRow.mAddTableCell().mAddLabel().pText = lCell
                Next
            Next
            lDocument.mAdd(lTable)

            lDocument.mSave(lPath)

            Dim lText As String = Pdf.mText(lPath)
            Assert.Equal(1, lDocument.pPageCount)
            Assert.Contains("Weighing report", lText)
            Assert.Matches("Animal\s+Weight\s+Page", lText)
            Assert.Matches("Cow\s+612\.5\s+1", lText)
            Assert.Matches("Sheep\s+71\.0", lText)
        End Sub

    End Class
End Namespace
