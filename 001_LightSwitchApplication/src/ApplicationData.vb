''' <summary>
''' The bodies of the application's queries; the runtime hands each query the entity set of its
''' type.
''' </summary>
Partial Public Class ApplicationData
    Private Sub SortedBooks_PreprocessQuery(ByRef query As IQueryable(Of Book))
        query = query.OrderBy(Function(book) book.Title)
    End Sub

    Private Sub SortedAuthors_PreprocessQuery(ByRef query As IQueryable(Of Author))
        query = query.OrderBy(Function(author) author.LastName).ThenBy(Function(author) author.FirstName)
    End Sub

    Private Sub LightSwitchBooks_PreprocessQuery(ByRef query As IQueryable(Of Book))
        query = query.Where(Function(book) book.Title.Contains("LightSwitch"))
    End Sub
End Class
