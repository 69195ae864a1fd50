''' <summary>
''' Does the host's part: starts the application, adds data in a workspace, saves it and prints
''' the results of the application's queries and one refused save.
''' </summary>
Module Program
    Sub Main()
        ' Each workspace builds its own ApplicationData, so the entities added below belong to
        ' this workspace's data service only.
        Dim workspace = Application.Current.CreateDataWorkspace()
        Dim data = workspace.ApplicationData

        Dim smith = data.Authors.AddNew()
        smith.FirstName = "Ann"
        smith.LastName = "Smith"
        Dim jones = data.Authors.AddNew()
        jones.FirstName = "Bob"
        jones.LastName = "Jones"

        ' BookImplementation's Author setter also adds each book to that author's book list, so
        ' Smith ends up with two books and Jones with one, which Authors_Single's Books later
        ' reads back.
        For Each entry In {(Title:="Pro LightSwitch", Author:=smith), (Title:="Data Access", Author:=smith), (Title:="C# Basics", Author:=jones)}
            Dim book = data.Books.AddNew()
            book.Title = entry.Title
            book.PublicationDate = Date.Today
            book.Author = entry.Author
        Next

        Dim meeting = data.Appointments.AddNew()
        meeting.Subject = "Cover review"
        meeting.StartTime = Date.Today.AddHours(10)
        meeting.EndTime = Date.Today.AddHours(11)
        meeting.Author = jones
        data.SaveChanges()

        ' SortedAuthors orders by last name and then by first name, so Jones is listed before
        ' Smith.
        Console.WriteLine("SortedAuthors: " & String.Join("; ", data.SortedAuthors().Select(Function(author) author.DisplayName)))
        Console.WriteLine("SortedBooks: " & String.Join("; ", data.SortedBooks().Select(Function(book) book.Title)))
        Console.WriteLine("LightSwitchBooks: " & String.Join("; ", data.LightSwitchBooks().Select(Function(book) book.Title)))
        Dim found = data.Authors_Single(smith.Id)
        Console.WriteLine("Authors_Single(" & smith.Id & "): " & found.DisplayName & " with " & String.Join("; ", found.Books.Select(Function(book) book.Title)))

        Dim wrong = data.Appointments.AddNew()
        wrong.Subject = "Backwards"
        wrong.StartTime = Date.Today.AddHours(15)
        ' EndTime falls an hour before StartTime; the catch below expects this save to fail with
        ' InvalidOperationException.
        wrong.EndTime = Date.Today.AddHours(14)
        Try
            data.SaveChanges()
        Catch refusal As InvalidOperationException
            Console.WriteLine("Save refused: " & refusal.Message)
        End Try
    End Sub
End Module
