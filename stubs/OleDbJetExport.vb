' Part of the stand-in for System.Data.OleDb (see OleDb.vb): Jet's installable ISAMs for text files
' and Excel workbooks, which are not on this machine either. A SELECT ... INTO
' [Text;DATABASE=folder].[file] or [Excel 8.0;DATABASE=workbook].[sheet] runs its select in SQLite
' and the rows are written here. The text file has Jet's layout: a header row of the column names,
' fields separated by commas, text in double quotes, CRLF line ends, no byte order mark (UTF-8 is
' this machine's code page). The Excel 97-2003 workbook is made with NPOI: a header row, then
' numbers, yes/no values and dates in cells of their own type. Like Jet, neither overwrites an
' existing file.

Imports System.IO
Imports Mono.Data.Sqlite
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetExport

        ''' <summary>Writes the rows of the select to target, e.g. "[Text;DATABASE=C:\out].[r.csv]"; returns their count.</summary>
        Shared Function Write(ByVal target As String, ByVal cmd As SqliteCommand) As Integer
            Dim parts() As String = target.Split({"].["}, StringSplitOptions.None)
            Dim database As String = parts(0).Substring(parts(0).IndexOf("DATABASE=", StringComparison.OrdinalIgnoreCase) + 9).Replace("\"c, Path.DirectorySeparatorChar)
            Dim table As String = parts(1).TrimEnd("]"c)
            Using r As SqliteDataReader = cmd.ExecuteReader()
                If parts(0).StartsWith("[Text;", StringComparison.OrdinalIgnoreCase) Then Return WriteText(r, Path.Combine(database, table))
                Return WriteExcel(r, database, table)
            End Using
        End Function

        Private Shared Function WriteText(ByVal r As SqliteDataReader, ByVal file As String) As Integer
            Dim count As Integer = 0
            Using w As New StreamWriter(New FileStream(file, FileMode.CreateNew), New Text.UTF8Encoding)
                Dim fields(r.FieldCount - 1) As String
                For i As Integer = 0 To r.FieldCount - 1
                    fields(i) = Quote(r.GetName(i))
                Next
                w.Write(String.Join(",", fields) & vbCrLf)
                While r.Read()
                    For i As Integer = 0 To r.FieldCount - 1
                        fields(i) = If(TypeOf r(i) Is String, Quote(r(i)), If(IsDBNull(r(i)), "", CStr(r(i))))
                    Next
                    w.Write(String.Join(",", fields) & vbCrLf)
                    count += 1
                End While
            End Using
            Return count
        End Function

        Private Shared Function Quote(ByVal s As String) As String
            Return """" & s.Replace("""", """""") & """"
        End Function

        Private Shared Function WriteExcel(ByVal r As SqliteDataReader, ByVal file As String, ByVal sheetName As String) As Integer
            Using fs As New FileStream(file, FileMode.CreateNew)
                Dim book As New HSSFWorkbook
                Dim sheet As ISheet = book.CreateSheet(sheetName)
                Dim dateStyle As ICellStyle = book.CreateCellStyle()
                dateStyle.DataFormat = HSSFDataFormat.GetBuiltinFormat("m/d/yy h:mm")
                Dim row As IRow = sheet.CreateRow(0)
                For i As Integer = 0 To r.FieldCount - 1
                    row.CreateCell(i).SetCellValue(r.GetName(i))
                Next
                While r.Read()
                    row = sheet.CreateRow(sheet.LastRowNum + 1)
                    For i As Integer = 0 To r.FieldCount - 1
                        Dim v As Object = r(i)
                        If TypeOf v Is String Then
                            row.CreateCell(i).SetCellValue(CStr(v))
                        ElseIf TypeOf v Is Boolean Then
                            row.CreateCell(i).SetCellValue(CBool(v))
                        ElseIf TypeOf v Is Date Then
                            row.CreateCell(i).SetCellValue(CDate(v))
                            row.GetCell(i).CellStyle = dateStyle
                        ElseIf Not IsDBNull(v) Then
                            row.CreateCell(i).SetCellValue(CDbl(v))
                        End If
                    Next
                End While
                book.Write(fs)
                Return sheet.LastRowNum
            End Using
        End Function
    End Class

End Namespace
