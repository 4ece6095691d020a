Imports System.IO
Imports NPOI.HSSF.UserModel

''' <summary>
''' Export of the results (job 10) the way ExportHelper.Export writes each type: CSV and XLS through
''' SearchDB.ExportResult (Jet's SELECT ... INTO, carried out by the OleDb stand-in), XML through
''' SearchDB.ExportDataTable and DataTable.WriteXml. ExportHelper itself ends in a message box, so
''' it is left to the run of the program.
''' </summary>
Public Class ExportTests

    ''' <summary>Scans a tree with two groups and a unique file; returns the grid's rows as "folder|name|size|group".</summary>
    Private Shared Function ScanTwoGroups(ByVal fx As ScanFixture) As List(Of String)
        ' The name b, "two".txt holds a comma and quotes, so the CSV test passes only if the
        ' export quotes and escapes that field and TextFieldParser reads it back whole.
        fx.Add("a.txt", "hello world")
        fx.Add("sub\a_copy.txt", "hello world")
        fx.Add("b, ""two"".txt", "other text")
        fx.Add("sub\b, ""two"".txt", "other text")
        fx.Add("c.txt", "unique content")
        fx.Scan()
        Dim rows As New List(Of String)
        For Each r As DataRow In fx.DB.GetUIResult(0, 1000).Rows
            rows.Add(String.Join("|", r("FolderPath"), r("FileName"), r("FileSize"), r("DupeGroupID")))
        Next
        ' Five files go in but four rows come out: c.txt has no duplicate, so it has no row in the
        ' result grid.
        Assert.Equal(4, rows.Count)
        ' Sorted so that each test can compare this list with its own re-read rows whatever order
        ' the database or the exported file lists them in.
        rows.Sort()
        Return rows
    End Function

    <Fact>
    Public Sub CsvExportWritesJetTextLayoutToASlashPath()
        Using fx As New ScanFixture
            Dim expected As List(Of String) = ScanTwoGroups(fx)
            Dim file As String = fx.Root & "/result.csv"
            fx.DB.ExportResult(file, ExportHelper.EnumExportType.CSV)
            ' Splitting on CRLF with empty entries removed drops the empty piece after the final
            ' line break, so lines holds the header plus one line per row.
            Dim lines() As String = IO.File.ReadAllText(file).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            ' Each column name is quoted. The order fixes the indexes used below: FolderPath 1,
            ' FileName 2, FileSize 3, DupeGroupID 8.
            Assert.Equal("""Marked"",""FolderPath"",""FileName"",""FileSize"",""FileID"",""ModDate"",""SingleInstanced"",""NTFSNumOfLinks"",""DupeGroupID""", lines(0))
            ' Marked is written as a bare False and the text fields that follow it are quoted.
            Assert.StartsWith("False,""", lines(1))
            Dim rows As New List(Of String)
            Using parser As New FileIO.TextFieldParser(file)
                parser.SetDelimiters(",")
                ' The first ReadFields consumes the header row, so the loop sees only data rows.
                parser.ReadFields()
                While Not parser.EndOfData
                    Dim f() As String = parser.ReadFields()
                    ' The same four columns in the same order as ScanTwoGroups, so the two sorted
                    ' lists compare field for field.
                    rows.Add(String.Join("|", f(1), f(2), f(3), f(8)))
                End While
            End Using
            rows.Sort()
            Assert.Equal(expected, rows)
        End Using
    End Sub

    <Fact>
    Public Sub XlsExportWritesSheetResultWorkbook()
        Using fx As New ScanFixture
            Dim expected As List(Of String) = ScanTwoGroups(fx)
            Dim file As String = fx.Root & "/result.xls"
            fx.DB.ExportResult(file, ExportHelper.EnumExportType.XLS)
            Dim rows As New List(Of String)
            Using fs As New FileStream(file, FileMode.Open)
                Dim sheet = New HSSFWorkbook(fs).GetSheet("SheetResult")
                Assert.Equal("FolderPath", sheet.GetRow(0).GetCell(1).StringCellValue)
                ' LastRowNum is the zero-based index of the last row, so 1 To LastRowNum covers
                ' every data row after the header.
                For i As Integer = 1 To sheet.LastRowNum
                    Dim r = sheet.GetRow(i)
                    ' Size and group arrive as Double cells. A size of 11 reads back as 11.0,
                    ' which String.Join writes as 11, matching the grid's text.
                    rows.Add(String.Join("|", r.GetCell(1).StringCellValue, r.GetCell(2).StringCellValue, r.GetCell(3).NumericCellValue, r.GetCell(8).NumericCellValue))
                    ' Nothing was marked after the scan, so every Marked cell must hold False.
                    Assert.False(r.GetCell(0).BooleanCellValue)
                Next
            End Using
            rows.Sort()
            Assert.Equal(expected, rows)
        End Using
    End Sub

    <Fact>
    Public Sub XmlExportWritesTheResultTable()
        Using fx As New ScanFixture
            Dim expected As List(Of String) = ScanTwoGroups(fx)
            Dim file As String = fx.Root & "/result.xml"
            Dim dt As DataTable = fx.DB.ExportDataTable
            dt.WriteXml(file)
            Dim ds As New DataSet
            ' Without a schema, ReadXml gives every column as text, and the joined strings still
            ' match because the numbers were written as plain digits.
            ds.ReadXml(file)
            Dim rows As New List(Of String)
            ' The table is read by the name Result, which ExportDataTable's table carries into the
            ' XML.
            For Each r As DataRow In ds.Tables("Result").Rows
                rows.Add(String.Join("|", r("FolderPath"), r("FileName"), r("FileSize"), r("DupeGroupID")))
            Next
            rows.Sort()
            Assert.Equal(expected, rows)
        End Using
    End Sub
End Class
