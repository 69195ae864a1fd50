''' <summary>
''' Exercises the application data service through its queries and saves: scalar lookups by Id,
''' sorted and filtered queries, and save rules. Entities are added through the service's sets, then
''' read back through queries that re-read the set on every call. Each test gets a new workspace
''' because xUnit builds a new class instance per test.
''' </summary>
Public Class DataServiceTests
    ''' <summary>
    ''' A fresh workspace per test instance keeps entities from one test out of the sets of another.
    ''' </summary>
    Private ReadOnly data As ApplicationData = Application.Current.CreateDataWorkspace().ApplicationData

    Private Function AddAuthor(id As Integer, firstName As String, lastName As String) As Author
        Dim author = data.Authors.AddNew()
        author.Id = id
        author.FirstName = firstName
        author.LastName = lastName
        Return author
    End Function

    Private Function AddBook(title As String) As Book
        Dim book = data.Books.AddNew()
        book.Title = title
        Return book
    End Function

    <Fact>
    Public Sub ScalarQueries_FindTheEntityWithThatId()
        Dim first = AddAuthor(1, "Ann", "Smith")
        ' With one author in the set, a Nothing Id disables the filter and Single still finds
        ' exactly one match.
        Assert.Same(first, data.Authors_Single(Nothing))

        Dim second = AddAuthor(2, "Bob", "Jones")
        Assert.Same(second, data.Authors_Single(2))
        Assert.Same(first, data.Authors_SingleOrDefault(1))
        ' Id 3 matches nothing, so the SingleOrDefault form gives Nothing while the next line's
        ' Single form throws.
        Assert.Null(data.Authors_SingleOrDefault(3))
        Assert.Throws(Of InvalidOperationException)(Function() data.Authors_Single(3))

        Dim book = AddBook("Title")
        book.Id = 7
        Assert.Same(book, data.Books_Single(7))
    End Sub

    <Fact>
    Public Sub Queries_SortAndFilter()
        AddAuthor(1, "Zoe", "Smith")
        AddAuthor(2, "Ann", "Smith")
        AddAuthor(3, "Bob", "Jones")
        AddBook("Pro LightSwitch")
        AddBook("C# in Depth")
        AddBook("LightSwitch Made Easy")

        ' The expected order sorts by last name, then first name, as DisplayName reads.
        Assert.Equal({"Jones, Bob", "Smith, Ann", "Smith, Zoe"}, data.SortedAuthors().Select(Function(author) author.DisplayName))
        Assert.Equal({"C# in Depth", "LightSwitch Made Easy", "Pro LightSwitch"}, data.SortedBooks().Select(Function(book) book.Title))
        ' Keeps the order in which the books were added, so the filter does not sort.
        Assert.Equal({"Pro LightSwitch", "LightSwitch Made Easy"}, data.LightSwitchBooks().Select(Function(book) book.Title))
    End Sub

    Private Function AddAppointment(startTime As Date, endTime As Date?) As Appointment
        Dim appointment = data.Appointments.AddNew()
        appointment.StartTime = startTime
        appointment.EndTime = endTime
        Return appointment
    End Function

    <Fact>
    Public Sub Save_RefusesAppointmentsWhoseTimesAreOutOfOrder()
        AddAppointment(#10:00:00 AM#, #10:00:00 AM#)
        ' Equal start and end times fail only the start-time rule, which the next line and the
        ' absence of EndTime confirm.
        Dim sameTime = Assert.Throws(Of InvalidOperationException)(Sub() data.SaveChanges())
        Assert.Contains("Appointment.StartTime: Start time cannot be after end time.", sameTime.Message)
        Assert.DoesNotContain("EndTime", sameTime.Message)
        ' The refused save never reached the Id step, so the appointment still has Id 0.
        Assert.Equal(0, data.Appointments.Single().Id)

        data.Appointments.Single().EndTime = #9:30:00 AM#
        Dim endsBefore = Assert.Throws(Of InvalidOperationException)(Sub() data.SaveChanges())
        Assert.Contains("Appointment.StartTime: Start time cannot be after end time.", endsBefore.Message)
        Assert.Contains("Appointment.EndTime: End time cannot be before start time.", endsBefore.Message)
    End Sub

    <Fact>
    Public Sub Save_GivesNewEntitiesTheNextIdsOfTheirSets()
        Dim open = AddAppointment(#10:00:00 AM#, Nothing)
        Dim first = AddBook("First")
        Dim second = AddBook("Second")
        ' On this first save every entity is new, so each set counts up from 0: appointment 1,
        ' books 1 and 2.
        data.SaveChanges()

        Dim third = AddBook("Third")
        ' Third gets 3 because the largest Id among books saved earlier is 2.
        data.SaveChanges()

        Assert.Equal(1, open.Id)
        Assert.Equal({1, 2, 3}, {first.Id, second.Id, third.Id})
    End Sub
End Class
