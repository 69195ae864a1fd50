''' <summary>
''' Checks the entities the application's data service creates: that each set hands out its own
''' entities, that stored properties keep what is set, and that computed values and both ends of
''' each relationship stay consistent. Some setters change what they keep: PublicationDate loses its
''' time of day and Appointment times lose their DateTimeKind. One test walks an entity's private
''' DataWorkspace property back to the workspace that made it.
''' </summary>
Public Class EntityTests
    ''' <summary>
    ''' A new workspace per test instance, so every set starts empty.
    ''' </summary>
    Private ReadOnly workspace As DataWorkspace = Application.Current.CreateDataWorkspace()

    <Fact>
    Public Sub Start_GivesWorkspaceWhoseSetsMakeEntities()
        Dim data = workspace.ApplicationData
        Dim author = data.Authors.AddNew()
        Dim book = data.Books.AddNew()
        Dim appointment = data.Appointments.AddNew()
        Dim employee = data.Employees.AddNew()
        Dim review = data.BookReviews.AddNew()

        Assert.Same(author, data.Authors.Single())
        Assert.Same(book, data.Books.Single())
        Assert.Same(appointment, data.Appointments.Single())
        Assert.Same(employee, data.Employees.Single())
        Assert.Same(review, data.BookReviews.Single())
        ' Reading ApplicationData twice gives the same set, while a second workspace has sets of
        ' its own.
        Assert.Same(data.Books, workspace.ApplicationData.Books)
        Assert.NotSame(data.Books, Application.Current.CreateDataWorkspace().ApplicationData.Books)
    End Sub

    <Fact>
    Public Sub Author_KeepsFieldsAndComputesDisplayName()
        Dim author = workspace.ApplicationData.Authors.AddNew()
        author.Id = 5
        author.FirstName = "Ann"
        author.LastName = "Smith"
        author.Email = "ann@example.org"
        author.PhoneNumber = "555-0100"

        Assert.Equal(5, author.Id)
        Assert.Equal("ann@example.org", author.Email)
        Assert.Equal("555-0100", author.PhoneNumber)
        ' DisplayName is built as last name, comma, space, first name.
        Assert.Equal("Smith, Ann", author.DisplayName)

        author.FirstName = Nothing
        ' A Nothing first name counts as empty in the concatenation, leaving the separator at the
        ' end.
        Assert.Equal("Smith, ", author.DisplayName)
    End Sub

    <Fact>
    Public Sub Book_KeepsFieldsAndPublicationDateOnly()
        Dim book = workspace.ApplicationData.Books.AddNew()
        book.Title = "Title"
        book.Description = "About"
        book.FrontCoverThumbnail = {1, 2, 3}
        book.PublicationDate = New Date(2011, 3, 21, 14, 30, 0)
        book.Price = 12.5D
        book.Category = 4

        Assert.Equal("Title", book.Title)
        Assert.Equal("About", book.Description)
        Assert.Equal(New Byte() {1, 2, 3}, book.FrontCoverThumbnail)
        ' The setter keeps only the date, so 14:30 on the 21st reads back as midnight of the same
        ' day.
        Assert.Equal(New Date(2011, 3, 21), book.PublicationDate)
        Assert.Equal(12.5D, book.Price)
        ' Category holds a Short, so the Integer 4 assigned above narrows to 4S.
        Assert.Equal(4S, book.Category)
    End Sub

    <Fact>
    Public Sub BookAuthor_KeepsBothEndsInStep()
        Dim data = workspace.ApplicationData
        Dim first = data.Authors.AddNew()
        Dim second = data.Authors.AddNew()
        Dim book = data.Books.AddNew()

        book.Author = first
        Assert.Same(first, book.Author)
        ' Setting the reference on the book adds it to the author's Books collection and to the
        ' BooksQuery results without any step on the author's side.
        Assert.Equal({book}, first.Books)
        Assert.Equal({book}, first.BooksQuery)

        book.Author = second
        ' Moving the book to another author removes it from the first author's collection.
        Assert.Empty(first.Books)
        Assert.Equal({book}, second.Books)

        book.Author = Nothing
        Assert.Null(book.Author)
        ' Clearing the reference leaves neither author holding the book.
        Assert.Empty(second.Books)
    End Sub

    <Fact>
    Public Sub AppointmentAuthorAndReviewBook_KeepBothEndsInStep()
        Dim data = workspace.ApplicationData
        Dim author = data.Authors.AddNew()
        Dim appointment = data.Appointments.AddNew()
        Dim book = data.Books.AddNew()
        Dim review = data.BookReviews.AddNew()

        appointment.Author = author
        review.Book = book

        Assert.Same(author, appointment.Author)
        Assert.Equal({appointment}, author.Appointments)
        Assert.Equal({appointment}, author.AppointmentsQuery)
        ' Appointments and Books are separate relationships, so linking an appointment leaves the
        ' author's Books empty.
        Assert.Empty(author.Books)
        Assert.Same(book, review.Book)
        Assert.Equal({review}, book.BookReviews)
        Assert.Equal({review}, book.BookReviewsQuery)
    End Sub

    <Fact>
    Public Sub Appointment_KeepsFieldsWithDateKindCleared()
        Dim data = workspace.ApplicationData
        Dim appointment = data.Appointments.AddNew()
        Dim employee = data.Employees.AddNew()
        appointment.Subject = "Review"
        appointment.StartTime = New Date(2011, 3, 21, 10, 0, 0, DateTimeKind.Utc)
        appointment.EndTime = New Date(2011, 3, 21, 11, 0, 0, DateTimeKind.Local)
        appointment.Body = "Body"
        appointment.Location = "Room 1"
        appointment.MsgID = "msg"
        appointment.MsgSequence = 2
        appointment.Employee = employee

        Assert.Equal("Review", appointment.Subject)
        Assert.Equal(New Date(2011, 3, 21, 10, 0, 0), appointment.StartTime)
        ' Date equality compares only ticks, so the line above cannot see Kind; these checks show
        ' both times lost it.
        Assert.Equal(DateTimeKind.Unspecified, appointment.StartTime.Kind)
        Assert.Equal(DateTimeKind.Unspecified, appointment.EndTime.Value.Kind)
        Assert.Equal("Body", appointment.Body)
        Assert.Equal("Room 1", appointment.Location)
        Assert.Equal("msg", appointment.MsgID)
        Assert.Equal(2, appointment.MsgSequence)
        Assert.Same(employee, appointment.Employee)

        appointment.EndTime = Nothing
        ' EndTime is nullable, so Nothing is kept rather than replaced by a default time.
        Assert.Null(appointment.EndTime)
    End Sub

    <Fact>
    Public Sub Entity_DataWorkspaceWalkReachesItsWorkspace()
        Dim data = workspace.ApplicationData

        ' Each entity walks entity -> EntitySet -> DataService -> DataWorkspace in its private
        ' DataWorkspace property.
        For Each entity As Object In {data.Authors.AddNew(), data.Books.AddNew(), data.Appointments.AddNew()}
            ' The property is non-public, so it is found by reflection with the Instance and
            ' NonPublic flags.
            Dim walk = entity.GetType().GetProperty("DataWorkspace", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            Assert.Same(workspace, walk.GetValue(entity))
        Next
    End Sub
End Class
