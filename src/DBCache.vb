''' <summary>
''' The page cache behind ResultPanel's virtual grid. Rows come from SearchDB.GetPageOfData a page
''' at a time; the two pages used last are kept.
''' </summary>
Public Class DBCache

    Private mSearchDB As SearchDB
    Private mRowsPerPage As Integer
    Private mPages As New List(Of KeyValuePair(Of Integer, DataTable))

    Public Sub New(ByVal searchDB As SearchDB, ByVal rowsPerPage As Integer)
        mSearchDB = searchDB
        mRowsPerPage = rowsPerPage
    End Sub

    ''' <summary>
    ''' Row r lies on the page whose lower boundary is r rounded down to a whole page. Example: with
    ''' 50 rows a page, row 120 is row 20 of the page that starts after PageNum 100.
    ''' </summary>
    Public Function RetrieveElement(ByVal rowIndex As Integer, ByVal columnIndex As Integer) As Object
        Dim tbl As DataTable = GetPage(rowIndex)
        Dim i As Integer = rowIndex Mod mRowsPerPage
        If i >= tbl.Rows.Count Or columnIndex >= tbl.Columns.Count Then Return Nothing
        Return tbl.Rows(i)(columnIndex)
    End Function

    Public Sub InvalidateCell(ByVal rowIndex As Integer, ByVal columnIndex As Integer, ByVal value As Object)
        SyncLock mPages
            For Each page As KeyValuePair(Of Integer, DataTable) In mPages
                If page.Key = rowIndex - rowIndex Mod mRowsPerPage AndAlso rowIndex Mod mRowsPerPage < page.Value.Rows.Count Then
                    page.Value.Rows(rowIndex Mod mRowsPerPage)(columnIndex) = value
                End If
            Next
        End SyncLock
    End Sub

    Public Sub Invalidate()
        SyncLock mPages
            mPages.Clear()
        End SyncLock
    End Sub

    Private Function GetPage(ByVal rowIndex As Integer) As DataTable
        Dim lowerBoundary As Integer = rowIndex - rowIndex Mod mRowsPerPage
        SyncLock mPages
            For Each page As KeyValuePair(Of Integer, DataTable) In mPages
                If page.Key = lowerBoundary Then Return page.Value
            Next
            Dim tbl As DataTable = mSearchDB.GetPageOfData(lowerBoundary, mRowsPerPage)
            If mPages.Count = 2 Then mPages.RemoveAt(0)
            mPages.Add(New KeyValuePair(Of Integer, DataTable)(lowerBoundary, tbl))
            Return tbl
        End SyncLock
    End Function
End Class
