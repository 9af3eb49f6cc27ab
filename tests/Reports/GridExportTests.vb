Imports BRIGHT_Framework.NControls.NGridview
Imports BRIGHT_Framework.NControls.NGridview.NModels
Imports BRIGHT_Framework.NControls.NGridview.NRender
Imports NPOI.HSSF.UserModel

Namespace Reports
    ''' <summary>
    ''' In the "Reports" collection, so it never runs in parallel with the PDF and converter tests.
    ''' </summary>
    <Collection("Reports")>
    Public Class GridExportTests

        ''' <summary>
        ''' Covers a text, a decimal and a date column, plus a string column that the exports hide.
        ''' </summary>
        Public Class Animal
            Public Property Name As String
            Public Property Weight As Decimal
            Public Property Born As Date
            Public Property Code As String
        End Class

        ''' <summary>
        ''' The column ID and the record member are both the property name. Every layout gets a new
        ''' Layout, so none of them is Nothing.
        ''' </summary>
        Private Shared Function mColumn(ByVal iMember As String, ByVal iTitle As String) As Column
            Return New Column With {.ID = iMember, .pRecordVisibleMember = iMember, .pHeaderTitleCustom = iTitle,
                                    .pHeaderLayout = New Layout, .pRecordLayout = New Layout, .pSummaryLayout = New Layout}
        End Function

        ''' <summary>
        ''' Two animals in a grid whose Code column is hidden from exports and whose Weight column
        ''' has its own export title, as an export builds it.
        ''' </summary>
        Private Shared Function mTable() As Table
            ' The invariant culture fixes the text of numbers and dates, giving 612.5 with a dot
            ' and 03/01/2020 00:00:00 for the CSV and PDF expectations. It is set before the grid
            ' is built.
            Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
            Dim lGrid As New Gridview
            lGrid.pColumns.Add(mColumn("Name", "Animal"))
            Dim lWeight As Column = mColumn("Weight", "Weight")
            ' The export title replaces the header title only in exports. The CSV and XLS tests
            ' expect "Weight (kg)", and the PDF header test matches "Weight".
            lWeight.pHeaderExportTitle = "Weight (kg)"
            lGrid.pColumns.Add(lWeight)
            lGrid.pColumns.Add(mColumn("Born", "Born"))
            Dim lCode As Column = mColumn("Code", "Code")
            lCode.pVisibleCsvYN = False
            lGrid.pColumns.Add(lCode)
            lGrid.pDataSource = New List(Of Animal) From {
                New Animal With {.Name = "Cow", .Weight = 612.5D, .Born = New Date(2020, 3, 1), .Code = "C-1"},
                New Animal With {.Name = "Sheep", .Weight = 71D, .Born = New Date(2022, 5, 9, 10, 30, 0), .Code = "S-2"}}
            Return New Table(lGrid, True)
        End Function

        <Fact>
        Public Sub CsvWritesQuotedVisibleColumnsWithExportTitle()
            Dim lPath As String = Pdf.mTempPath(".csv")
            mTable().mSaveCSV(lPath)

            ' Every field is double-quoted and followed by ";", including the last. Dates carry
            ' their time even at midnight.
            Assert.Equal({"""Animal"";""Weight (kg)"";""Born"";",
                          """Cow"";""612.5"";""03/01/2020 00:00:00"";",
                          """Sheep"";""71"";""05/09/2022 10:30:00"";"}, IO.File.ReadAllLines(lPath))
        End Sub

        <Fact>
        Public Sub XlsKeepsNumbersAndDatesTyped()
            Dim lPath As String = Pdf.mTempPath(".xls")
            mTable().mSaveXLS(lPath)

            Using lStream As New IO.FileStream(lPath, IO.FileMode.Open)
                ' The sheet is named "Data". Row 0 holds the headers and rows 1 and 2 hold the two
                ' animals in list order.
                Dim lSheet = New HSSFWorkbook(lStream).GetSheet("Data")
                Assert.Equal("Animal", lSheet.GetRow(0).GetCell(0).StringCellValue)
                Assert.Equal("Weight (kg)", lSheet.GetRow(0).GetCell(1).StringCellValue)
                Assert.Equal("Sheep", lSheet.GetRow(2).GetCell(0).StringCellValue)
                ' The weight stays a numeric cell formatted "0.00", not text.
                Assert.Equal(612.5, lSheet.GetRow(1).GetCell(1).NumericCellValue)
                Assert.Equal("0.00", lSheet.GetRow(1).GetCell(1).CellStyle.GetDataFormatString())
                Assert.Equal(New Date(2020, 3, 1), lSheet.GetRow(1).GetCell(2).DateCellValue)
                ' The date format depends on the value: Cow, born at midnight, gets a date-only
                ' format, while Sheep, born at 10:30, gets one with the time.
                Assert.Equal("DD-MM-YYYY", lSheet.GetRow(1).GetCell(2).CellStyle.GetDataFormatString())
                Assert.Equal("DD-MM-YYYY HH:mm:ss", lSheet.GetRow(2).GetCell(2).CellStyle.GetDataFormatString())
                ' A hidden column leaves no cell at all in the row.
                Assert.Null(lSheet.GetRow(1).GetCell(3))
            End Using
        End Sub

        <Fact>
        Public Sub PdfShowsEveryRecordAndRepeatsTheHeaderOnEveryPage()
            Dim lPath As String = Pdf.mTempPath(".pdf")
            Dim lTable As Table = mTable()
            Dim lGrid As Gridview = lTable.pGridview
            For i As Integer = 1 To 150
                CType(lGrid.pDataSource, List(Of Animal)).Add(New Animal With {.Name = "Goat " & i, .Weight = i, .Born = New Date(2021, 1, 1)})
            Next
            ' A new Table is built from the same grid after the rows are added; lTable served only
            ' to reach the grid.
            Call New Table(lGrid, True).mSavePDF(lPath)

            ' Each page's text ends with a form feed, so splitting gives one piece more than there
            ' are pages. Three pages give four pieces, and the count becomes 3.
            Dim lPages As Integer = Pdf.mText(lPath).Split(ChrW(12)).Length - 1
            Assert.True(lPages > 1)
            Dim lText As String = ""
            For lPage As Integer = 1 To lPages
                Dim lPageText As String = Pdf.mText(lPath, lPage)
                ' The ^ anchor requires the header row to be the first text on every page, not
                ' merely somewhere on it.
                Assert.Matches("^Animal\s+Weight\s+Born", lPageText)
                lText &= lPageText
            Next
            Assert.Matches("Cow\s+612\.5\s+03/01/2020", lText)
            Assert.Matches("Sheep\s+71\s+05/09/2022 10:30:00", lText)
            For i As Integer = 1 To 150
                ' Matching every goat across the joined page texts shows that no record was lost
                ' at a page break.
                Assert.Matches("Goat " & i & "\s+" & i & "\s+01/01/2021", lText)
            Next
            ' The hidden Code value of the first animal must not appear anywhere in the PDF.
            Assert.DoesNotContain("C-1", lText)
        End Sub

    End Class
End Namespace
